Imports LrSystemCore
Imports Xunit

''' <summary>014 frmThanhToanVpNgoaiTru (batch outpatient billing) and frmThietLapKhungGio, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ThanhToanVpNgoaiTruTests
    ''' <summary>
    ''' Set once before any test; the tests assert on ModMsgBox.ThongBaoCuoi.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Exposes the form's protected ReLoad and Chay, plus a lookup that finds a control by name at
    ''' any depth.
    ''' </summary>
    Private Class Form014
        Inherits ThanhToanVpNgoaiTru.frmThanhToanVpNgoaiTru
        Public Function Nap() As Boolean
            Return ReLoad(Datas.DanhSachBenhNhan)
        End Function
        ''' <summary>
        ''' The integer from the theory is cast to Actions; the second argument is always True here.
        ''' </summary>
        Public Sub ChayThaoTac(thaoTac As Integer)
            Chay(CType(thaoTac, Actions), True)
        End Sub
        ''' <summary>
        ''' Takes the first match; a missing name throws IndexOutOfRangeException instead of
        ''' returning Nothing.
        ''' </summary>
        Public Function O(ten As String) As Control
            Return Controls.Find(ten, True)(0)
        End Function
    End Class

    ''' <summary>
    ''' Passes the window table to the base constructor and exposes its protected ValidateData.
    ''' </summary>
    Private Class FormKhungGio
        Inherits ThanhToanVpNgoaiTru.frmThietLapKhungGio
        Public Sub New(tb As DataTable)
            MyBase.New(tb)
        End Sub
        Public Function KiemTra() As Boolean
            Return ValidateData()
        End Function
    End Class

    Friend Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        StandIn.MoDuLieu(ds, "p014")
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    ''' <summary>
    ''' Two visits: BN01 is still open (no ngayrv, darv False) and BN02 ended on 3 Jan. Four values
    ''' for five columns leave trangthai DBNull, so the worker's status text can be detected.
    ''' </summary>
    Friend Shared Function DanhSach() As DataTable
        Dim tb As New DataTable()
        tb.Columns.Add("makcb", GetType(String)) : tb.Columns.Add("ngaydk", GetType(Date)) : tb.Columns.Add("ngayrv", GetType(Date))
        tb.Columns.Add("darv", GetType(Boolean)) : tb.Columns.Add("trangthai", GetType(String))
        tb.Rows.Add("BN01", #1/2/2024#, Nothing, False) : tb.Rows.Add("BN02", #1/2/2024#, #1/3/2024#, True)
        Return tb
    End Function

    <Fact>
    Public Sub Nap_DanhSachBenhNhan_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New Form014()
            ' The message shows "BN01,BN02", so the space after the comma is dropped before the
            ' codes reach spgetdsbenhnhan.
            f.O("rtxtMaKCB").Text = "BN01, BN02"
            Assert.False(f.Nap())
            Assert.StartsWith("Lỗi khi nạp danh sách bệnh nhân: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdsbenhnhan", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("BN01,BN02", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Theory>
    <InlineData(1, "thanh toán viện phí ngoại trú")>
    <InlineData(2, "duyệt làm CLS")>
    <InlineData(4, "xóa CLS chưa làm")>
    <InlineData(8, "xóa bệnh nhân viện phí ngoại trú chưa thu chi, chưa làm CLS")>
    Public Sub Chay_BenhNhanDuocChon_DenMayChuTuChoiThuTuc(thaoTac As Integer, tenThaoTac As String)
        KetNoi()
        Using f As New Form014()
            Dim tb = DanhSach()
            CType(f.O("dtgDanhSachBN"), DataGridView).DataSource = tb
            ' The chon and loi columns are added after binding. Only BN01 is ticked, so exactly
            ' one visit is processed.
            tb.Columns.Add("chon", GetType(Boolean)) : tb.Columns.Add("loi", GetType(Boolean))
            tb.Rows(0)("chon") = True : tb.Rows(1)("chon") = False
            f.ChayThaoTac(thaoTac)
            ' Chay finishes asynchronously: the loop pumps messages until AccessFlag returns to
            ' Enabled, giving up after 30 seconds so that a hang fails the asserts instead of
            ' blocking.
            Dim han = Date.Now.AddSeconds(30)
            Do While f.AccessFlag <> LrHelperCore.AccessFlags.Enabled AndAlso Date.Now < han
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            ' BN01's status load fails, so the summary counts 0 successes and 1 failure. The row
            ' is flagged in loi with the error in trangthai, while the unticked BN02 keeps DBNull.
            Assert.Equal("Chạy " & tenThaoTac & " thành công: 0 thất bại: 1!!!", ModMsgBox.ThongBaoCuoi)
            Assert.True(CBool(tb.Rows(0)("loi")))
            Assert.StartsWith("Lỗi: Lỗi khi nạp trạng thái bệnh nhân: ", CStr(tb.Rows(0)("trangthai")))
            Assert.Contains("spgettrangthaibn", CStr(tb.Rows(0)("trangthai")))
            Assert.True(IsDBNull(tb.Rows(1)("trangthai")))
        End Using
    End Sub

    <Fact>
    Public Sub ChonTatCa_TheoKetThucKhamBenh()
        KetNoi()
        Using f As New Form014()
            Dim tb = DanhSach()
            tb.Columns.Add("chon", GetType(Boolean)) : tb.Columns.Add("loi", GetType(Boolean))
            CType(f.O("dtgDanhSachBN"), DataGridView).DataSource = tb
            ' Finds a context-menu item of the grid by name.
            Dim menu = Function(ten As String) CType(f.O("dtgDanhSachBN").ContextMenuStrip.Items(ten), ToolStripMenuItem)
            menu("mnuDaKetThucKB").PerformClick()
            ' "Ended" ticks only BN02 (darv True); BN01's chon stays DBNull, which is why the
            ' comparison substitutes False.
            Assert.Equal({False, True}, tb.AsEnumerable().Select(Function(r) CBool(ModPrirenorSys.IsDBNull(r("chon"), False))).ToArray())
            menu("mnuChuaKetThucKB").PerformClick()
            ' "Not ended" ticks BN01 and leaves BN02 ticked, so these items add to the selection
            ' rather than replacing it.
            Assert.Equal({True, True}, tb.AsEnumerable().Select(Function(r) CBool(r("chon"))).ToArray())
            menu("mnuBoChonTatCa").PerformClick()
            Assert.Equal({False, False}, tb.AsEnumerable().Select(Function(r) CBool(r("chon"))).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' The first row (07:00–07:30) is valid, so the message comes from the second row. Equal from
    ''' and to times pass.
    ''' </summary>
    <Theory>
    <InlineData(Nothing, "08:00", "Từ giờ không được phép để trống.")>
    <InlineData("08:00", Nothing, "Đến giờ không được phép để trống.")>
    <InlineData("09:00", "08:00", "Từ giờ không được phép lớn hơn đến giờ.")>
    <InlineData("08:00", "08:00", "")>
    Public Sub KhungGio_KiemTraHopLe(tuGio As String, denGio As String, thongBao As String)
        Dim tb As New DataTable()
        tb.Columns.Add("tugio", GetType(TimeSpan)) : tb.Columns.Add("dengio", GetType(TimeSpan))
        tb.Rows.Add(TimeSpan.Parse("07:00"), TimeSpan.Parse("07:30"))
        ' Nothing in the theory becomes DBNull, so an empty cell is tested instead of a zero
        ' TimeSpan.
        tb.Rows.Add(If(tuGio Is Nothing, CObj(DBNull.Value), TimeSpan.Parse(tuGio)), If(denGio Is Nothing, CObj(DBNull.Value), TimeSpan.Parse(denGio)))
        ModMsgBox.ThongBaoCuoi = ""
        Using f As New FormKhungGio(tb)
            ' The check must pass exactly when no message is expected; If(…, "") treats an
            ' untouched Nothing as empty.
            Assert.Equal(thongBao = "", f.KiemTra())
            Assert.Equal(thongBao, If(ModMsgBox.ThongBaoCuoi, ""))
        End Using
    End Sub

    <Fact>
    Public Sub KhungGio_GioNhapTay_ChuanHoaHHmm()
        Dim tb As New DataTable()
        tb.Columns.Add("tugio", GetType(TimeSpan)) : tb.Columns.Add("dengio", GetType(TimeSpan))
        Using f As New FormKhungGio(tb)
            Dim kieu = GetType(ThanhToanVpNgoaiTru.frmThietLapKhungGio)
            Dim txt As New TextBox()
            ' The private _txtEditing box is set by reflection so that the validating handler
            ' reads and rewrites this box; it is called with null sender and args.
            kieu.GetField("_txtEditing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, txt)
            Dim kiemTra = kieu.GetMethod("dtgKhungGio_CellValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' "8" becomes 08:00, "7:5" becomes 07:05, seconds are dropped, and an out-of-range
            ' "25:00" is cleared to empty.
            For Each d In {New String() {"8", "08:00"}, New String() {"7:5", "07:05"}, New String() {"07:05:30", "07:05"}, New String() {"25:00", ""}}
                txt.Text = d(0)
                kiemTra.Invoke(f, {Nothing, Nothing})
                Assert.Equal(d(1), txt.Text)
            Next
        End Using
    End Sub
End Class
