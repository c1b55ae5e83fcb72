Imports LrSystemCore
Imports Xunit

''' <summary>032 returns (drugs/supplies, services, empty containers, their consolidation), run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TraLaiTests
    Implements IDisposable
    ''' <summary>
    ''' Assembly-qualified name of the ADO.NET factory type, in the form "type, assembly", that
    ''' ConnectData loads.
    ''' </summary>
    Private Const Provider As String = "SqlServerStandIn.StandInFactory, SqlServerStandIn"
    Private Const Rieng As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>A stand-in database holding the tables given (none: every procedure is refused).</summary>
    Private Shared Function KetNoi(ParamArray bang() As DataTable) As String
        Dim ds As New DataSet("StandIn")
        For Each t In bang
            ' DataTables.Add throws if a table already belongs to another DataSet, so each call
            ' needs freshly built tables.
            ds.Tables.Add(t)
        Next
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "p032_" & Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ModConnectData.duLieuLamViec_ = New ConnectData(Provider, "Data Source=" & tep, "standin")
        ModMsgBox.ThongBaoCuoi = ""
        ModSystem.bTaiKhoanQuanTri_ = True
        Return tep
    End Function

    ''' <summary>
    ''' A missing e is replaced by EventArgs.Empty; the sender is always Nothing.
    ''' </summary>
    Private Shared Sub Goi(f As Object, ten As String, Optional e As EventArgs = Nothing)
        f.GetType().GetMethod(ten, Rieng).Invoke(f, {Nothing, If(e, EventArgs.Empty)})
    End Sub

    Private Shared Sub Gan(f As Object, ten As String, giaTri As Object)
        f.GetType().GetField(ten, Rieng).SetValue(f, giaTri)
    End Sub

    ''' <summary>A control of the form (the designer's Friend fields).</summary>
    Private Shared Function C(f As Object, ten As String) As Object
        Return f.GetType().GetProperty(ten, Rieng Or Reflection.BindingFlags.Public).GetValue(f)
    End Function

    Private Shared Function Lay(f As Object, ten As String) As Object
        Return f.GetType().GetField(ten, Rieng).GetValue(f)
    End Function

    ''' <summary>
    ''' Builds a table from a "col:TypeName,col" spec. TypeName must be a full name such as
    ''' System.Int32 for Type.GetType to resolve it, and a column with no type is String. For
    ''' example, "makk:System.Int32,tenkk" gives an Int32 makk and a String tenkk. Each Object array
    ''' is one row in column order, and columns with no value stay DBNull.
    ''' </summary>
    Private Shared Function Bang(ten As String, cot As String, ParamArray dong()() As Object) As DataTable
        Dim t As New DataTable(ten)
        For Each k In cot.Split(","c)
            Dim p = k.Split(":"c)
            t.Columns.Add(p(0), If(p.Length > 1, Type.GetType(p(1)), GetType(String)))
        Next
        For Each d In dong
            t.Rows.Add(d)
        Next
        Return t
    End Function

    ''' <summary>A ward list (2, 3) in the combo, makk chosen.</summary>
    Private Shared Sub ChonKhoa(cbo As ComboBox, makk As Integer)
        cbo.BindingContext = New BindingContext()
        cbo.ValueMember = "makk"
        cbo.DisplayMember = "tenkk"
        cbo.DataSource = Bang("dmkk", "makk:System.Int32,tenkk", New Object() {2, "Khoa A"}, New Object() {3, "Khoa B"})
        ' SelectedValue is set after DataSource so it can match an item. Only 2 and 3 exist, so
        ' any other makk leaves nothing chosen.
        cbo.SelectedValue = makk
    End Sub

    ''' <summary>The lines of a return: one with a quantity returned.</summary>
    Private Shared Function DongTra(tralai As Object) As DataTable
        ' One line whose tralai and datra both take the argument, with conlai 3, tongtra 2,
        ' soluong 5 and dongia 1000. Its makk 2 matches the first ward in ChonKhoa, and matralaict
        ' is DBNull, so the line has no stored id. Passing DBNull.Value gives a line with nothing
        ' returned.
        Return Bang("ct", "mathanhtoanct:System.Int64,mathanhtoan:System.Int32,tralai:System.Decimal,datra:System.Decimal,conlai:System.Decimal,tongtra:System.Decimal,soluong:System.Decimal,dongia:System.Decimal,thanhtien:System.Decimal,makkxuat:System.Int32,makk:System.Int32,mahh:System.Int32,asophieulinh,matralaict:System.Int32,phieuthanhtoan,maview,tenhh",
                    New Object() {11L, 1, tralai, tralai, 3D, 2D, 5D, 1000D, 0D, 4, 2, 9, "PL1", DBNull.Value, "P1", "T01", "Thuốc"})
    End Function

#Region "frmTraLaiThuocVatTu"
    <Fact>
    Public Sub TraLaiThuoc_ThemChuaCoBenhNhan_90539()
        KetNoi()
        Using f As New frmTraLaiThuocVatTu()
            ' No patient has been loaded, so adding stops with the code 90539.
            Goi(f, "btnThem_Click")
            Assert.StartsWith("90539", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiThuoc_LuuPhieuMoi_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmTraLaiThuocVatTu()
            ' Mode 0 with one line returning 2, a date an hour back and a person filled in. This
            ' passes the local checks, so the save reaches spchkngaytralaict.
            Gan(f, "TrangThaiThemSua", 0)
            Gan(f, "dtTraLaiCT", DongTra(2D))
            C(f, "ucdateNgay").Value = Now.AddHours(-1)
            C(f, "txtNguoiTra").Text = "Nguyễn A"
            Goi(f, "btnLuu_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spchkngaytralaict", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiThuoc_LuuKhongCoDongTra_90558_ThieuNguoiTra_90546()
        KetNoi()
        Using f As New frmTraLaiThuocVatTu()
            Gan(f, "TrangThaiThemSua", 0)
            Gan(f, "dtTraLaiCT", DongTra(DBNull.Value))
            C(f, "ucdateNgay").Value = Now.AddHours(-1)
            Goi(f, "btnLuu_Click")
            Assert.StartsWith("90546", ModMsgBox.ThongBaoCuoi)
            C(f, "txtNguoiTra").Text = "Nguyễn A"
            Goi(f, "btnLuu_Click")
            Assert.StartsWith("90558", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiThuoc_DuyetKhiCoThietLapTongHop_BiChan()
        KetNoi()
        ' A global setting; it is reset to False in Finally so later tests run without it.
        ModThietLap.SDTongHopThuoc = True
        Try
            Using f As New frmTraLaiThuocVatTu()
                Goi(f, "btnDuyetTraLai_Click")
                Assert.Contains("Đang có thiết lập sử dụng tổng hợp trả lại!", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModThietLap.SDTongHopThuoc = False
        End Try
    End Sub

    <Fact>
    Public Sub TraLaiThuoc_KySo_DenMayChuTuChoiKiemTraKySo()
        KetNoi()
        Using f As New frmTraLaiThuocVatTu()
            ' Header row with an empty daky, set as the current slip before the signature click.
            Dim t = Bang("tralai", "matralai:System.Int32,sophieu,ngay:System.DateTime,daky", New Object() {5, "TL001", Now, ""})
            Gan(f, "oDrDortalorPhieu_", t.Rows(0))
            Goi(f, "picKySo_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spchkkysotralai", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiThuoc_SuaDauPhieuRoiRoiO_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmTraLaiThuocVatTu()
            ' bDangNap False means the header edit is not treated as loading, so it counts as a
            ' change.
            Gan(f, "bDangNap", False)
            Gan(f, "TrangThaiThemSua", 1)
            Gan(f, "dtTraLaiCT", DongTra(2D))
            Gan(f, "oDrDortalorPhieu_", Bang("tralai", "matralai:System.Int32,sophieu,ngay:System.DateTime", New Object() {5, "TL001", Now}).Rows(0))
            C(f, "ucdateNgay").Value = Now.AddHours(-1)
            C(f, "txtLyDo").Text = "Sai số lượng"
            ' Changing txtLyDo's text alone sets bSuaDortalor_.
            Assert.True(CBool(Lay(f, "bSuaDortalor_")))
            ' txtNguoiNhan_Validated is invoked with txtLyDo as sender, since the handler is
            ' shared by the header fields.
            f.GetType().GetMethod("txtNguoiNhan_Validated", Rieng).Invoke(f, {C(f, "txtLyDo"), EventArgs.Empty})
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spchkngaytralaict", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiThuoc_SuaDong_ConLaiKhiXoaSoLuong_LuuLoiBoCoSua()
        KetNoi()
        Using f As New frmTraLaiThuocVatTu()
            Dim ct = DongTra(DBNull.Value)
            ' datra becomes 1, and AcceptChanges makes it, along with the three added columns,
            ' part of the unmodified row before the grid binds. With soluong 5 and tongtra 2, the
            ' expected conlai is 4.
            ct.Rows(0)("datra") = 1D
            ct.Columns.AddRange({New DataColumn("madonnguyen"), New DataColumn("khongtru"), New DataColumn("lydokhongtru")})
            ct.AcceptChanges()
            Dim g As DataGridView = C(f, "dtgChiTietTra")
            g.BindingContext = New BindingContext()
            g.DataSource = ct
            Dim ev As New DataGridViewCellEventArgs(0, 0)
            ' Not saving: an emptied quantity gives back this slip's share, 5 - (2 - 1).
            Gan(f, "TrangThaiThemSua", 0)
            Gan(f, "rowEdit", True)
            f.GetType().GetMethod("dtgChiTietTra_RowValidated", Rieng).Invoke(f, {Nothing, ev})
            Assert.Equal(4D, CDec(ct.Rows(0)("conlai")))
            ' Editing a stored slip: a refused save leaves no pending edit behind.
            Gan(f, "TrangThaiThemSua", 1)
            Gan(f, "rowEdit", True)
            Gan(f, "oDrDortalorPhieu_", Bang("tralai", "matralai:System.Int32,sophieu", New Object() {5, "TL001"}).Rows(0))
            f.GetType().GetMethod("dtgChiTietTra_RowValidated", Rieng).Invoke(f, {Nothing, ev})
            Assert.Contains("settralaict", ModMsgBox.ThongBaoCuoi)
            ' rowEdit is cleared even though settralaict was refused.
            Assert.False(CBool(Lay(f, "rowEdit")))
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiThuoc_DanhSachPhieuBiTuChoi_BaoLoi()
        KetNoi()
        Using f As New frmTraLaiThuocVatTu()
            ' loadTraLai takes the visit code as its only argument and reports a refused
            ' getDStralai.
            f.GetType().GetMethod("loadTraLai", Rieng).Invoke(f, {"KCB001"})
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("getDStralai", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiThuoc_MoManHinhKhiVanHoaThangTruoc_KhoangNgayMacDinh()
        KetNoi()
        Dim cu = Threading.Thread.CurrentThread.CurrentCulture
        ' The default range must not depend on culture: under en-US the start date is still today
        ' minus 7 days. The previous culture is restored in Finally.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Using f As New frmTraLaiThuocVatTu()
                f.Show()
                Assert.Equal(Date.Today.AddDays(-7), CDate(C(f, "txtTuNgay").Value))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cu
        End Try
    End Sub
#End Region

#Region "frmTraLaiDichVu"
    ''' <summary>
    ''' A service-return form ready to save: registration two days back, return one hour back, a
    ''' line returning 1, ward 2 chosen and an empty dtTraLai with the header columns. Callers
    ''' dispose it with Using.
    ''' </summary>
    Private Shared Function DichVu(Optional lydoBatBuoc As Boolean = False) As frmTraLaiDichVu
        Dim f As New frmTraLaiDichVu()
        Gan(f, "TrangThaiThemSua", 0)
        Gan(f, "dtTraLaiCT", DongTra(1D))
        Gan(f, "dtTraLai", Bang("tralai", "matralai:System.Int32,sophieu,ngay:System.DateTime,nguoitra,nguoinhan,nguoitratxt,nguoinhantxt,lydo,makk:System.Int32,manv,makcb,ct:System.Int32,ailam"))
        C(f, "Uc_HanhChinh").txtNgayDK.Value = Now.AddDays(-2)
        C(f, "ucdatengay").Value = Now.AddHours(-1)
        C(f, "txtNguoiTra").Text = "Nguyễn A"
        C(f, "chkbatbuocnhaplydo").Checked = lydoBatBuoc
        ChonKhoa(C(f, "cboKhoa"), 2)
        Return f
    End Function

    <Fact>
    Public Sub TraLaiDichVu_LuuPhieuMoi_DenMayChuTuChoiThemTraLai()
        KetNoi()
        Using f = DichVu()
            Goi(f, "btnLuu_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("themtralai", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub NgayTraTruocNgayDangKy_90544()
        KetNoi()
        Using f = DichVu()
            ' A return three days back is earlier than the registration two days back, so both
            ' forms stop at 90544.
            C(f, "ucdatengay").Value = Now.AddDays(-3)
            Goi(f, "btnLuu_Click")
            Assert.StartsWith("90544", ModMsgBox.ThongBaoCuoi)
        End Using
        ' Cleared so the second form's 90544 cannot come from the first form.
        ModMsgBox.ThongBaoCuoi = ""
        Using f = TraVo()
            C(f, "txtLyDo").Text = "Trả vỏ"
            C(f, "txtNgayGio").Value = Now.AddDays(-3)
            Goi(f, "btnLuu_Click")
            Assert.StartsWith("90544", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiDichVu_LuuThieuLyDoKhiBatBuoc_BiChan()
        KetNoi()
        Using f = DichVu(True)
            Goi(f, "btnLuu_Click")
            ' Reason required with txtLyDo left empty gives this exact message before any
            ' procedure is called.
            Assert.Equal("Bắt buộc nhập lý do trả!", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiDichVu_ThemKhoaNgoaiDanhMuc_BiChan()
        KetNoi()
        Using f As New frmTraLaiDichVu()
            C(f, "Uc_HanhChinh").txtMaKCB.Text = "KCB001"
            ' The catalogue lists only ward 3 while the combo holds ward 2, so adding is refused.
            ' The same refusal is then expected for current ward 7 and for editing slip 5.
            Gan(f, "dtDmKK_", Bang("dmkk", "makk:System.Int32,maloaikk:System.Int32", New Object() {3, 1}))
            ChonKhoa(C(f, "cboKhoa"), 2)
            Gan(f, "khoaDangDung", 2)
            Goi(f, "btnThem_Click")
            Assert.Equal("Khoa không có trong danh mục (hoặc không sử dụng)!", ModMsgBox.ThongBaoCuoi)
            ' A current ward that the combo doesn't list leaves it without a value.
            ModMsgBox.ThongBaoCuoi = ""
            Gan(f, "khoaDangDung", 7)
            Goi(f, "btnThem_Click")
            Assert.Equal("Khoa không có trong danh mục (hoặc không sử dụng)!", ModMsgBox.ThongBaoCuoi)
            ModMsgBox.ThongBaoCuoi = ""
            Gan(f, "oDrDortalorPhieu_", Bang("tralai", "matralai:System.Int32", New Object() {5}).Rows(0))
            Goi(f, "btnSua_Click")
            Assert.Equal("Khoa không có trong danh mục (hoặc không sử dụng)!", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiDichVu_SuaDongKhiDangSua_DenMayChuTuChoiSettralaict()
        KetNoi()
        Using f As New frmTraLaiDichVu()
            Dim ct = DongTra(2D)
            C(f, "dtgChiTietTra").DataSource = ct
            Gan(f, "TrangThaiThemSua", 1)
            Gan(f, "rowEdit", True)
            ' Header row with ct 2412 is set as the slip being edited in mode 1 with rowEdit
            ' pending, so validating row 0 calls settralaict.
            Gan(f, "oDrDortalorPhieu_", Bang("tralai", "matralai:System.Int32,ct:System.Int32", New Object() {5, 2412}).Rows(0))
            f.GetType().GetMethod("dtgChiTietTra_RowValidated", Rieng).Invoke(f, {Nothing, New DataGridViewCellEventArgs(0, 0)})
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("settralaict", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiDichVu_SuaDauPhieuRoiRoiO_DenMayChuTuChoiSettralai()
        KetNoi()
        Using f = DichVu()
            Gan(f, "bDangNap", False)
            Gan(f, "TrangThaiThemSua", 1)
            Gan(f, "oDrDortalorPhieu_", Bang("tralai", "matralai:System.Int32,sophieu,ct:System.Int32", New Object() {5, "TLD001", 2412}).Rows(0))
            C(f, "txtNguoiTra").Text = "Trần B"
            ' txtLyDo_Validated is invoked with txtNguoiTra as sender after the person name
            ' changes on stored slip 5.
            f.GetType().GetMethod("txtLyDo_Validated", Rieng).Invoke(f, {C(f, "txtNguoiTra"), EventArgs.Empty})
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("settralai", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiDichVu_ChonPhieuKhongCoLyDo_HienPhieu()
        KetNoi()
        Using f As New frmTraLaiDichVu()
            ' Slip with DBNull lydo, nguoitra and nguoinhan, shown in mode -1. The reason box must
            ' end up empty rather than failing on DBNull.
            Dim t = Bang("tralai", "matralai:System.Int32,sophieu,ngay:System.DateTime,nguoitra,nguoinhan,nguoitratxt,nguoinhantxt,lydo,makk:System.Int32",
                         New Object() {5, "TLD001", Now, DBNull.Value, DBNull.Value, "Nguyễn A", "", DBNull.Value, 2})
            Gan(f, "dtTraLai", t)
            Gan(f, "oDrDortalorPhieu_", t.Rows(0))
            Gan(f, "TrangThaiThemSua", -1)
            f.GetType().GetMethod("loadTraLaiDV_TraLaiCT", Rieng).Invoke(f, Nothing)
            Assert.Equal("", C(f, "txtLyDo").Text)
            Assert.Contains("getDichVuTraLai", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraLaiDichVu_InKhiChuaChonPhieu_KhongIn()
        KetNoi()
        Using f As New frmTraLaiDichVu()
            Dim e As New LrHelperCore.PrintParamNeededEventArgs()
            f.GetType().GetMethod("btnIn_PrintParamNeeded", Rieng).Invoke(f, {Nothing, e})
            ' With no slip chosen, printing is cancelled through CancelAll.
            Assert.True(e.CancelAll)
        End Using
    End Sub

    <Fact>
    Public Sub ChiTraLaiTheoPhieu_MoCuaSoThuChi_DenMayChuTuChoiThuTuc()
        KetNoi()
        Dim msg As String = ""
        ' msg is passed by name and reads back the failure text. The call returns False and msg
        ' names spgettienthuchimacdinhbn.
        Assert.False(LrHelperCore.ThuChiHelper.ChiTraLaiTheoPhieu("KCB001", 5, msg:=msg))
        Assert.Contains("spgettienthuchimacdinhbn", msg)
    End Sub
#End Region

#Region "frmTraVoThuoc"
    ''' <summary>
    ''' AutoGenerateColumns is off so only designer columns show. The same table, with ghichu added,
    ''' is both the grid source and dtTraLaiCT, so both see the same rows. txtNguoiNhan.Tag is set
    ''' to an empty string.
    ''' </summary>
    Private Shared Function TraVo() As frmTraVoThuoc
        Dim f As New frmTraVoThuoc()
        Gan(f, "TrangThaiThemSua", 0)
        Dim ct = DongTra(1D)
        ct.Columns.Add("ghichu")
        C(f, "dtgChiTietTra").AutoGenerateColumns = False
        C(f, "dtgChiTietTra").DataSource = ct
        Gan(f, "dtTraLaiCT", ct)
        C(f, "Uc_HanhChinh").txtNgayDK.Value = Now.AddDays(-2)
        C(f, "txtNgayGio").Value = Now.AddHours(-1)
        C(f, "txtNguoiTra").Text = "Nguyễn A"
        C(f, "txtNguoiNhan").Tag = ""
        Return f
    End Function

    <Fact>
    Public Sub TraVo_LuuThieuLyDo_90547()
        KetNoi()
        Using f = TraVo()
            C(f, "txtLyDo").Text = ""
            Goi(f, "btnLuu_Click")
            Assert.StartsWith("90547", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraVo_LuuPhieuMoi_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f = TraVo()
            C(f, "txtLyDo").Text = "Trả vỏ"
            Goi(f, "btnLuu_Click")
            ' This save leaves its error in the form's msg field rather than in ThongBaoCuoi.
            Assert.Contains("SQL Server stand-in can't run", CStr(Lay(f, "msg")))
        End Using
    End Sub

    <Fact>
    Public Sub TraVo_DuyetPhieu_GhiDaDuyet()
        ' The only test that supplies data: slip 7, not yet approved, with matralaivothuoc as key
        ' so the approval can update that row.
        Dim tb0 = Bang("tralaivothuoc", "matralaivothuoc:System.Int32,makcb,sophieu,duyet:System.Boolean,ngayduyet:System.DateTime,aiduyet",
                       New Object() {7, "KCB001", "TV001", False, DBNull.Value, DBNull.Value})
        tb0.PrimaryKey = {tb0.Columns(0)}
        KetNoi(tb0)
        Using f As New frmTraVoThuoc()
            Gan(f, "matralaivothuocID", 7)
            Goi(f, "btnDuyetTraLai_Click")
            ' Read back with a parameterized query. The last message is given as the assert's
            ' failure text so a refusal shows why.
            Dim tb = ModConnectData.duLieuLamViec_.LayBangThamSo("SELECT * FROM tralaivothuoc WHERE matralaivothuoc = @ma", "", "ma", SqlDbType.Int, 7)
            Assert.True(CBool(tb.Rows(0)("duyet")), ModMsgBox.ThongBaoCuoi)
            Assert.False(IsDBNull(tb.Rows(0)("ngayduyet")))
            ' With chkDuyet unchecked, cancelling the approval stops with 90756.
            C(f, "chkDuyet").Checked = False
            Goi(f, "btnHuyDuyet_Click")
            Assert.StartsWith("90756", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
#End Region

#Region "frmTongHopTraLai, frmTongHopTraVo, frmTimKiemNangCao"
    <Fact>
    Public Sub TongHopTraLai_MoTuChuongTrinh_LoadDenThuTucDanhMucKhoa()
        KetNoi()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("vi-VN")
        Try
            ' MoManHinh returns the form, which is disposed at once; only the catalogue procedure
            ' message is checked.
            LrSystem30.frmMainNew.MoManHinh("frmTongHopTraLai").Dispose()
        Catch ex As ObjectDisposedException
            ' loadForm False closes the screen (BeginInvoke Close), which Mono runs before Show returns.
        End Try
        Assert.Contains("spgetdmkk", ModMsgBox.ThongBaoCuoi)
    End Sub

    <Fact>
    Public Sub TongHopTraLai_KhongChonPhieu_90526_ChuaCoNguoiTongHop_90525()
        KetNoi()
        Using f As New frmTongHopTraLai()
            ' First the slip is chosen (chon 1) but no person compiles, so 90525. Then a person
            ' with Tag 3 is set and nothing is chosen (chon 0), so 90526.
            C(f, "dtgPhieuTraLai").DataSource = Bang("tralai", "chon:System.Int32,matralai:System.Int32,makcb", New Object() {1, 5, "KCB001"})
            Goi(f, "btnTongHop_Click")
            Assert.StartsWith("90525", ModMsgBox.ThongBaoCuoi)
            C(f, "dtgPhieuTraLai").DataSource = Bang("tralai", "chon:System.Int32,matralai:System.Int32,makcb", New Object() {0, 5, "KCB001"})
            C(f, "txtNguoiTongHop").Text = "Nguyễn A"
            C(f, "txtNguoiTongHop").Tag = 3
            Goi(f, "btnTongHop_Click")
            Assert.StartsWith("90526", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TongHopTraLai_ThietLapKiemTraTraLai_90524()
        KetNoi()
        Dim cu = ModThietLap.KiemTraTraLaiThuoc
        ' With KiemTraTraLaiThuoc 1, compiling stops at 90524 before any slip or person check. The
        ' previous value is restored in Finally.
        ModThietLap.KiemTraTraLaiThuoc = 1
        Try
            Using f As New frmTongHopTraLai()
                Goi(f, "btnTongHop_Click")
                Assert.StartsWith("90524", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModThietLap.KiemTraTraLaiThuoc = cu
        End Try
    End Sub

    <Fact>
    Public Sub TongHopTraVo_KhongChonPhieu_90526()
        KetNoi()
        Using f As New frmTongHopTraVo()
            ' A single unchosen slip with a person filled in gives 90526.
            C(f, "dtgPhieuTraLai").DataSource = Bang("tralaivothuoc", "chon:System.Int32,matralaivothuoc:System.Int32,stt,makcb,hoten,sophieu,ngay:System.DateTime,tenkk,makk", New Object() {0, 7, "1", "KCB001", "A", "TV001", Now, "Khoa A", "2"})
            C(f, "txtNguoiTongHop").Text = "Nguyễn A"
            C(f, "txtNguoiTongHop").Tag = 3
            Goi(f, "btnTongHop_Click")
            Assert.StartsWith("90526", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TimKiemNangCao_LuaChonKhongCoDong_BiChan()
        KetNoi()
        Using f As New frmTimKiemNangCao()
            ' No grid row is selected, so choosing is refused with this message.
            Goi(f, "btnLuaChon_Click")
            Assert.Contains("Bạn cần click 1 dòng dữ liệu trên lưới cần lấy.", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
#End Region

    <Fact>
    Public Sub CacManHinh_MoDuocTuChuongTrinh()
        KetNoi()
        Dim loi As New List(Of String)
        ' Nine factories, including variants with the approval flags set. Each form is shown and
        ' pumped, and every exception is collected so that one failing screen does not hide the
        ' rest. The assert lists them all.
        Dim cac As Func(Of Form)() = {Function() New frmTraLaiThuocVatTu(), Function() New frmTraLaiThuocVatTu() With {.DuocDuyet = True},
                                      Function() New frmTongHopTraLai(), Function() New frmTongHopTraLai() With {.DuocDuyet = True},
                                      Function() New frmTraVoThuoc(), Function() New frmTraLaiDichVu(),
                                      Function() New frmTongHopTraVo(), Function() New frmTongHopTraVo() With {._bDuocDuyet = True}, Function() New frmTimKiemNangCao()}
        For Each tao In cac
            Try
                Using f = tao()
                    Try
                        f.Show()
                        Application.DoEvents()
                    Catch ex As ObjectDisposedException When f.IsDisposed
                        ' frmTongHopTraLai closes itself when its lists are refused (loadForm False).
                    End Try
                End Using
            Catch ex As Exception
                loi.Add(ex.ToString())
            End Try
        Next
        Assert.True(loi.Count = 0, String.Join(Environment.NewLine, loi))
    End Sub

    ''' <summary>Each test runs as the administrator; the next one starts as a plain user again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ModSystem.bTaiKhoanQuanTri_ = False
    End Sub
End Class
