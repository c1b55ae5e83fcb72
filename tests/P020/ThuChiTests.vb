Imports LrSystemCore
Imports Xunit

''' <summary>020: the cashier's jobs and the program's own forms it opens, run against the SQL Server stand-in and the
''' e-invoice / cashless billing stand-ins (stubs/Hddt, stubs/ThanhToanKhongTienMat).</summary>
<Collection("Controls")>
Public Class ThuChiTests

    ''' <summary>
    ''' The shared constructor sets KhongHienHopThoai before any test builds a form, so the tests
    ''' read reported text from ModMsgBox.ThongBaoCuoi.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>A data file with a slip 7 of patient BN01 (no invoice yet), empty dieuchinh / khoaca and SinhMaTM.</summary>
    Private Shared Function KetNoi() As ConnectData
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("thuchi")
        t.Columns.Add("mathuchi", GetType(Integer)) : t.Columns.Add("makcb", GetType(String)) : t.Columns.Add("sophieu", GetType(String))
        t.Columns.Add("sotien", GetType(Decimal)) : t.Columns.Add("guilenthue", GetType(Boolean)) : t.Columns.Add("sohdthue", GetType(String))
        t.Columns.Add("ngayhdthue", GetType(Date)) : t.Columns.Add("manvthue", GetType(Integer))
        ' Each table gets its primary key before its rows are added. Phieu later reads slip 7 back
        ' by this mathuchi value.
        t.PrimaryKey = {t.Columns("mathuchi")}
        ' guilenthue is False and the three invoice columns are null: this is the state the
        ' invoice tests need before the first XuatHoaDonPK call.
        t.Rows.Add(7, "BN01", "T24000007", 150000D, False, DBNull.Value, DBNull.Value, DBNull.Value)
        Dim d = ds.Tables.Add("dieuchinh")
        d.Columns.Add("madieuchinh", GetType(Integer)) : d.Columns.Add("makcb", GetType(String)) : d.Columns.Add("ct", GetType(Integer))
        d.Columns.Add("maloaidc", GetType(Integer)) : d.Columns.Add("mathanhtoanct", GetType(Integer)) : d.Columns.Add("ghichu", GetType(String))
        d.Columns.Add("sotien", GetType(Decimal))
        d.PrimaryKey = {d.Columns("madieuchinh")}
        ' The dieuchinh count in the DieuChinhTong test starts from this one BN01 row. It goes to
        ' 2 after Luu and back to 1 after DieuChinhVe0.
        d.Rows.Add(1, "BN01", 2401, 6, DBNull.Value, "BHYT tư nhân", -5000D)
        Dim k = ds.Tables.Add("khoaca")
        ' makhoaca is AutoIncrement, so rows added to khoaca without a key still get unique key
        ' values.
        k.Columns.Add("makhoaca", GetType(Integer)).AutoIncrement = True : k.Columns.Add("loaikhoa", GetType(Integer))
        k.Columns.Add("denngay", GetType(Date)) : k.Columns.Add("manv", GetType(Integer)) : k.Columns.Add("ngay", GetType(Date))
        k.PrimaryKey = {k.Columns("makhoaca")}
        Dim s = ds.Tables.Add("SinhMaTM")
        For Each c In {"TableName", "ColumnName", "wh"}
            s.Columns.Add(c, GetType(String))
        Next
        s.Columns.Add("value", GetType(Long))
        ' The key spans all three string columns, so the table can hold only one value per
        ' TableName, ColumnName and wh triple. It starts empty.
        s.PrimaryKey = {s.Columns("TableName"), s.Columns("ColumnName"), s.Columns("wh")}
        StandIn.MoDuLieu(ds, "p020")
        ' The billing library reaches the database through its host, as the program's start sets it.
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
        Return ModConnectData.duLieuLamViec_
    End Function

    Private Shared Function Phieu(db As ConnectData) As DataRow
        ' Each call runs the query again, so the asserts see the slip as it is in the data at that
        ' moment. Rows(0) throws if slip 7 is missing.
        Return db.LayBangThamSo("SELECT * FROM thuchi WHERE mathuchi = @mathuchi", "", "mathuchi", SqlDbType.Int, 7).Rows(0)
    End Function

    ''' <summary>Points [HDDT] Url at a running e-invoice stand-in.</summary>
    Private Shared Sub ChayDichVuHddt()
        Dim url = "http://localhost:18765/hddt/"
        ' The service is started at a fixed local port before the setting that points to it is
        ' written.
        HddtService.Start(url)
        ' Each call writes a new ini file whose name carries a Guid in "N" format (32 hex digits,
        ' no hyphens), so no test sees another test's settings. The Url key in the HDDT section is
        ' then set to the service address.
        ModSystem.mIni_ = New clsIniFile(IO.Path.Combine(IO.Path.GetTempPath(), "p020_" & Guid.NewGuid().ToString("N") & ".ini"))
        ModSystem.mIni_.WriteString("Url", "HDDT") = url
    End Sub

    ''' <summary>The ways the program opens the cashier screen (slip kind by enum, by number).</summary>
    <Fact>
    Public Sub CuaSoThuTien_MoTuChuongTrinh_TheoLoaiPhieu()
        KetNoi()
        ' sMakcbLink is empty here, unlike "BN01" in the next test, and this test checks only each
        ' window's title.
        ModSystem.sMakcbLink = ""
        ' Each case pairs a factory with its expected title. Because the forms are created lazily,
        ' each one is built inside its own Using and disposed before the next. The middle case
        ' passes the plain number 2 and expects "Chi tiền".
        For Each ca In {New KeyValuePair(Of Func(Of Form), String)(Function() New ThuChi.frmThuChi(LrHelperCore.MaLoaiTCs.ThuTien), "Thu tiền"),
                        New KeyValuePair(Of Func(Of Form), String)(Function() New ThuChi.frmThuChi(2), "Chi tiền"),
                        New KeyValuePair(Of Func(Of Form), String)(Function() New ThuChi.frmThuChi(LrHelperCore.MaLoaiTCs.TamUng), "Tạm ứng")}
            Using frm = ca.Key.Invoke()
                frm.Show()
                Application.DoEvents()
                Assert.Equal(ca.Value, frm.Text)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub CuaSoThuTien_NapBenhNhanLienKet_DenChoMayChuTuChoiThuTuc()
        KetNoi()
        ModSystem.sMakcbLink = "BN01"
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New ThuChi.frmThuChi(LrHelperCore.MaLoaiTCs.ThuTien)
            frm.Show()
            Application.DoEvents()
            Assert.Contains("stored procedure spgettrangthaibn", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>The cashier's helper screens load their lists from the database (the stand-in refuses the procedure).</summary>
    <Fact>
    Public Sub ManHinhPhu_NapDanhSach_DenChoMayChuTuChoiThuTuc()
        KetNoi()
        For Each ca In {New KeyValuePair(Of Func(Of Form), String)(Function() New ThuChi.frmNguonTienThu(), "spgetnguontienthuchi"),
                        New KeyValuePair(Of Func(Of Form), String)(Function() New ThuChi.frmChonGoiDeThu("BN01"), "spgetdsgoichiphibn")}
            ' ThongBaoCuoi is cleared on each pass, so the first screen's message cannot satisfy
            ' the second screen's assertion.
            ModMsgBox.ThongBaoCuoi = ""
            Using frm = ca.Key.Invoke()
                frm.Show()
                Application.DoEvents()
                Assert.Contains("stored procedure " & ca.Value, ModMsgBox.ThongBaoCuoi)
            End Using
        Next
    End Sub

    ''' <summary>The package picker: choosing with nothing loaded only says so; a ticked package hands on only its own
    ''' detail rows, also beside a package of the same payment whose id passes 65535.</summary>
    <Fact>
    Public Sub ChonGoi_ChiDuaChiTietCuaGoiDaTich()
        KetNoi()
        ' This uses the parameterless constructor, so nothing is loaded, and the first click on
        ' btnChon expects only the "nothing ticked" message.
        Using frm As New ThuChi.frmChonGoiDeThu()
            frm.Show()
            Application.DoEvents()
            ModMsgBox.ThongBaoCuoi = ""
            TruyenMauTests.Nut(frm, "btnChon").PerformClick()
            Assert.Equal("Không có gói chi phí nào được tích chọn.", ModMsgBox.ThongBaoCuoi)
            Dim goi As New DataTable()
            goi.Columns.Add("chon", GetType(Boolean)) : goi.Columns.Add("mathanhtoan", GetType(Integer)) : goi.Columns.Add("magoi", GetType(Integer))
            ' Both packages belong to payment 1. 65543 = 65536 + 7, so the two ids agree in their
            ' low 16 bits but differ as whole Integers.
            goi.Rows.Add(False, 1, 7) : goi.Rows.Add(False, 1, 65543)
            Dim ct As New DataTable()
            ct.Columns.Add("mathanhtoan", GetType(Integer)) : ct.Columns.Add("magoi", GetType(Integer))
            ct.Rows.Add(1, 7) : ct.Rows.Add(1, 65543)
            TruyenMauTests.DatTruong(frm, "_tbDsThanhToanCt", ct)
            frm.GetType().GetProperty("SrcContent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, goi)
            ' Only package 7 is ticked. The handler keeps the event arguments, and Assert.Single
            ' requires exactly one detail row, so the row with magoi 65543 must not be handed on.
            goi.Rows(0)("chon") = True
            Dim chon As ThuChi.frmChonGoiDeThu.ChonGoiChiPhiEventArgs = Nothing
            AddHandler frm.ChonGoiChiPhi, Sub(s, e) chon = e
            TruyenMauTests.Nut(frm, "btnChon").PerformClick()
            Assert.Equal(7, CInt(Assert.Single(chon.DanhSachThanhToanCt)("magoi")))
        End Using
    End Sub

    <Fact>
    Public Sub ThuTienV2_CuaSoCu_MoVaNapDanhMuc_DenChoMayChu()
        KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New ThuChi.frmThuTienV2()
            frm.Show()
            Application.DoEvents()
            ' The check matches only the table name dmhinhthuctt within the reported message.
            Assert.Contains("dmhinhthuctt", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub XuatHoaDon_GuiDichVu_GhiSoHoaDonVaoPhieu_MotLan()
        Dim db = KetNoi()
        ChayDichVuHddt()
        ' truoc is read after the service is started, and DaNhan(truoc) is the first request sent
        ' during this test. Earlier requests in DaNhan are ignored.
        Dim truoc = HddtService.DaNhan.Count
        ThuChi.frmXuatHoaDon.XuatHoaDonPK("BN01", 7)
        Dim r = Phieu(db)
        Assert.True(CBool(r("guilenthue")))
        ' After the first export, sohdthue holds exactly seven digits and guilenthue is True.
        Assert.Matches("^\d{7}$", r("sohdthue").ToString())
        Assert.Contains("T24000007", HddtService.DaNhan(truoc))
        ' A slip already sent is not sent again.
        ThuChi.frmXuatHoaDon.XuatHoaDonPK("BN01", 7)
        ' The second call adds no request: the count stays one above truoc.
        Assert.Equal(truoc + 1, HddtService.DaNhan.Count)
    End Sub

    <Fact>
    Public Sub DieuChinhHoaDon_CanHoaDonDaXuat_RoiNhanSoMoi()
        Dim db = KetNoi()
        ChayDichVuHddt()
        Dim msg = ""
        ' The form is built and given MaThuChiDef 7 before any invoice exists. The first ThucHien
        ' call must therefore fail with the "not yet exported" message.
        Dim frm As New ThuChi.frmDieuChinhHoaDon(ThuChi.frmDieuChinhHoaDon.UsageModes.DieuChinh, HDDTHelper.NoiSuDungs.ThuChi, "BN01") With {.MaThuChiDef = 7}
        Assert.False(frm.ThucHien(msg))
        Assert.Equal("Phiếu chưa xuất hóa đơn điện tử.", msg)
        ThuChi.frmXuatHoaDon.XuatHoaDonPK("BN01", 7)
        Dim so = Phieu(db)("sohdthue").ToString()
        ' After the export, ThucHien succeeds and the slip's sohdthue changes. msg is passed to
        ' Assert.True so that a failure shows the form's reason.
        Assert.True(frm.ThucHien(msg), msg)
        Assert.NotEqual(so, Phieu(db)("sohdthue").ToString())
    End Sub

    <Fact>
    Public Sub XuatHoaDon_KhongCoDiaChiDichVu_BaoLoi()
        KetNoi()
        ' A new empty ini file is used, and ChayDichVuHddt is not called, so no Url is set.
        ' Assert.Throws(Of Exception) requires exactly System.Exception, not a derived type, and
        ' its message must name "[HDDT] Url".
        ModSystem.mIni_ = New clsIniFile(IO.Path.Combine(IO.Path.GetTempPath(), "p020_" & Guid.NewGuid().ToString("N") & ".ini"))
        Dim ex = Assert.Throws(Of Exception)(Sub() ThuChi.frmXuatHoaDon.XuatHoaDonPK("BN01", 7))
        Assert.Contains("[HDDT] Url", ex.Message)
    End Sub

    <Fact>
    Public Sub KhoaSo_ChiDanhSachDuocQuyen_VaKiemTraQuaMayChu()
        KetNoi()
        ' The first argument combines two flags with Or, and the second selects Tam_ung. LoaiChon
        ' is compared against the member TamUng.
        Using frm As New KhoaSo.frmKhoaSo(KhoaSo.DsKhoaSos.Thu_Chi Or KhoaSo.DsKhoaSos.Tam_ung, KhoaSo.DsKhoaSos.Tam_ung)
            Assert.Equal(KhoaSo.DsKhoaSos.TamUng, frm.LoaiChon)
            Dim msg = ""
            ' KhoaSo returns False, and the message it fills names spchkkhoaso.
            Assert.False(frm.KhoaSo(msg))
            Assert.Contains("spchkkhoaso", msg)
        End Using
    End Sub

    <Fact>
    Public Sub DieuChinhTong_ThemLuu_RoiVe0_ChiXoaDieuChinhTong()
        Dim db = KetNoi()
        Using frm As New DieuChinhTong.frmDieuChinhTong With {.MaKCB = "BN01"}
            Dim msg = ""
            ' Them adds -20000 with its note, and Luu saves it. Each assertion shows msg if the
            ' call fails.
            Assert.True(frm.Them(-20000D, "Làm tròn", msg), msg)
            Assert.True(frm.Luu(msg), msg)
        End Using
        ' dem is a lambda, so each call runs a new count query against dieuchinh for BN01.
        Dim dem = Function() db.LayBangThamSo("SELECT * FROM dieuchinh WHERE makcb = @makcb", "", "makcb", SqlDbType.NVarChar, "BN01").Rows.Count
        Assert.Equal(2, dem())
        Dim m = ""
        Assert.True(DieuChinhTong.frmDieuChinhTong.DieuChinhVe0("BN01", True, m), m)
        Assert.Equal(1, dem())
        ' Right after the True call has brought the count to 1, a call with False returns False.
        Assert.False(DieuChinhTong.frmDieuChinhTong.DieuChinhVe0("BN01", False, m))
    End Sub

    <Fact>
    Public Sub DanhSachBenhNhan_NapDanhSach_DenChoMayChu_VaChonBenhNhan()
        KetNoi()
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        Using frm As New DanhSachBN.frmDanhSachBn("DsCsThuTien")
            Dim msg = ""
            ' NapDanhSach returns Nothing and puts the error text in msg.
            Assert.Null(frm.NapDanhSach(msg))
            Assert.Contains("stored procedure", msg)
            ' A row of the list picked by the cashier is handed on with its makcb.
            Dim tb As New DataTable()
            tb.Columns.Add("makcb", GetType(String)) : tb.Rows.Add("BN01")
            ' Controls holds only top-level children, so the grid must sit directly on the form
            ' for First to find it.
            Dim luoi = frm.Controls.OfType(Of DataGridView)().First()
            frm.Show()
            ' The one-row table is bound after Show, and DoEvents lets the grid take it in before
            ' ChonBenhNhan raises MaKCBSelected with makcb "BN01".
            luoi.DataSource = tb
            Application.DoEvents()
            Dim chon As String = Nothing
            AddHandler frm.MaKCBSelected, Sub(s, e) chon = e.MaKCB
            frm.ChonBenhNhan()
            Assert.Equal("BN01", chon)
        End Using
    End Sub

    <Fact>
    Public Sub ThanhToanKhongTienMat_TraLoiChuaThanhToan_ChiBaiTestMoiDatDaThanhToan()
        ' The slip number is "T24" plus 6 hex characters of a new Guid. That gives a number
        ' getQRDong reports as UNPAID until DatDaThanhToan is called for it in this test.
        Dim so = "T24" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Assert.Equal("UNPAID", getQRDong.TrangThai(so))
        ' TaoForm's result is cast to frmThanhToanKhongTienMat, and the same form's KiemTra
        ' reports the change after DatDaThanhToan.
        Using frm = CType(New LrSystemCore.WThanhToanKhongThienMat("BN01", so, False).TaoForm(), frmThanhToanKhongTienMat)
            Assert.Equal("UNPAID", frm.KiemTra())
            getQRDong.DatDaThanhToan(so)
            Assert.Equal("PAID", frm.KiemTra())
        End Using
        ' The status is still PAID through getQRDong_New after the form is disposed.
        Assert.Equal("PAID", getQRDong.getQRDong_New(so, "", 0)("trangthai"))
    End Sub

    ''' <summary>Calls a private member of the screen; ByRef arguments come back in a.</summary>
    Private Shared Function Goi(o As Object, ten As String, ParamArray a() As Object) As Object
        ' Goi takes the first non-public instance method whose name and parameter count match.
        ' Invoke writes ByRef results back into a, which is why callers pass an array and then
        ' read a(0).
        Dim m = o.GetType().GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            First(Function(x) x.Name = ten AndAlso x.GetParameters().Length = a.Length)
        Return m.Invoke(o, a)
    End Function

    ''' <summary>Saving an edit of a slip whose date is locked: a ledger lock (dakhoaso set) is named "sổ", a shift lock "ca".</summary>
    <Fact>
    Public Sub SuaPhieu_NgayDaKhoa_BaoKhoaSoHayKhoaCa()
        KetNoi()
        Using frm1 As New ThuChi.frmThuChi(LrHelperCore.MaLoaiTCs.ThuTien), frm2 As New ThuChi.frmThuTienV2()
            For Each frm As Object In {frm1, frm2}
                For Each ca In {New KeyValuePair(Of Boolean, String)(True, "khóa sổ"), New KeyValuePair(Of Boolean, String)(False, "khóa ca")}
                    Dim t As New DataTable()
                    t.Columns.Add("ngay", GetType(Date)) : t.Columns.Add("dakhoa", GetType(Boolean)) : t.Columns.Add("dakhoaso", GetType(Boolean))
                    ' These columns have no type, so they are String, and they stay null in the
                    ' added row.
                    For Each c In {"guilenthue", "dachottonquy", "makhoaca", "manv", "tiendctong"} : t.Columns.Add(c) : Next
                    ' Each row has today's date and dakhoa True. dakhoaso True must yield the
                    ' "khóa sổ thu chi" message, and False must yield "khóa ca thu chi".
                    TruyenMauTests.DatTruong(frm, "_rDortalorPhieu", t.Rows.Add(Date.Today, True, ca.Key))
                    TruyenMauTests.DatTruong(frm, "_flgKhongNapLaiDlTruocLuu", True)
                    TruyenMauTests.DatTruong(frm, "_AccessFlag", LrHelperCore.AccessFlags.Edit)
                    ' a holds one empty string for the message parameter. After the call, a(0)
                    ' holds the text the check wrote.
                    Dim a = {CObj("")}
                    Assert.False(CBool(Goi(frm, "KiemTraTrangThaiLuuPhieu", a)))
                    Assert.Contains(ca.Value & " thu chi", CStr(a(0)))
                Next
            Next
        End Using
    End Sub

    ''' <summary>Picking cost lines by payment-detail id, both cashier screens: a line outside the list is unticked with
    ''' its line total back to 0, and a line with no id is left alone.</summary>
    <Fact>
    Public Sub ChonThuTheoDsThanhToanCt_BoChonDongNgoaiDs_VaDongKhongMa()
        KetNoi()
        Using frm1 As New ThuChi.frmThuChi(LrHelperCore.MaLoaiTCs.ThuTien), frm2 As New ThuChi.frmThuTienV2()
            For Each frm As Object In {frm1, frm2}
                Dim t As New DataTable()
                t.Columns.Add("mathanhtoanct", GetType(Long))
                For Each c In {"tienbn", "tiench", "tiendc", "congtien"} : t.Columns.Add(c, GetType(Decimal)) : Next
                For Each c In {"thubn", "thuch", "thudc", "thutusd"} : t.Columns.Add(c, GetType(Boolean)) : Next
                ' Row a: id 1, tienbn 100, unticked, congtien 0. Row b: id 2, ticked, congtien 50.
                ' A third row has a null id.
                Dim a = t.Rows.Add(1L, 100D, 0D, 0D, 0D, False, False, False, True)
                Dim b = t.Rows.Add(2L, 50D, 0D, 0D, 50D, True, False, False, True)
                t.Rows.Add(DBNull.Value, 30D, 0D, 0D, 0D, False, False, False, True)
                frm.GetType().GetProperty("SrcChiTiet", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, t)
                ' With the list {1} and True, a becomes ticked and congtien goes to 100, the sum
                ' of 100+0+0. b falls outside the list, so it is unticked and congtien drops to 0.
                Goi(frm, "ChonThuTheoDsThanhToanCt", New Long() {1}, True)
                Assert.Equal({True, False}, {CBool(a("thubn")), CBool(b("thubn"))})
                Assert.Equal({100D, 0D}, {CDec(a("congtien")), CDec(b("congtien"))})
            Next
        End Using
    End Sub

    ''' <summary>The old cashier screen: a new, unsaved slip's state loads with cancel approval on (setting 2); the grid
    ''' formats its header cells (row -1); a double-click on a non-cash source's amount fills in the rest of the slip
    ''' beside the other non-cash sources, its own old amount not counted.</summary>
    <Fact>
    Public Sub ThuTienV2_PhieuMoi_TrangThai_TieuDeLuoi_VaDienTienNguon()
        KetNoi()
        ' The setting is global, so the old value is kept and restored in Finally, even if ReLoad
        ' throws.
        Dim cu = ModThietLap.sdChucNangDuyetHuyThuChi
        Using frm As New ThuChi.frmThuTienV2()
            frm.Show()
            Application.DoEvents()
            Dim t As New DataTable()
            For Each c In {"sophieu", "dakhoaso", "dakhoaca", "dakhoa"} : t.Columns.Add(c) : Next
            TruyenMauTests.DatTruong(frm, "_rDortalorPhieu", t.Rows.Add())
            TruyenMauTests.DatTruong(frm, "_AccessFlag", LrHelperCore.AccessFlags.Add)
            ' Datas is a non-public nested enum. Enum.Parse yields its TrangThaiPhieu member as a
            ' boxed value that reflection can pass to ReLoad.
            Dim datas = GetType(ThuChi.frmThuTienV2).GetNestedType("Datas", Reflection.BindingFlags.NonPublic)
            Try
                ModThietLap.sdChucNangDuyetHuyThuChi = 2
                Assert.True(CBool(Goi(frm, "ReLoad", [Enum].Parse(datas, "TrangThaiPhieu"), False)))
            Finally
                ModThietLap.sdChucNangDuyetHuyThuChi = cu
            End Try

            Dim nt As New DataTable()
            nt.Columns.Add("manguontien", GetType(Integer)) : nt.Columns.Add("sotien", GetType(Decimal))
            Dim tm = nt.Rows.Add(1, 0D)
            nt.Rows.Add(2, 30D)
            ' Sources 1, 2 and 3 hold 0, 30 and 40. Source 1's row becomes _rTienDef, and the slip
            ' total _TienPhieu is 100.
            Dim the = nt.Rows.Add(3, 40D)
            frm.GetType().GetProperty("SrcNguonTien", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, nt)
            Application.DoEvents()
            Dim luoi = CType(TruyenMauTests.DieuKhien(frm, "dtgNguonTien"), DataGridView)
            ' The handler is called directly with row index -1, which is a header cell. It only
            ' has to return without throwing.
            Goi(frm, "dtgNguonTien_CellFormatting", luoi, New DataGridViewCellFormattingEventArgs(0, -1, "", GetType(String), New DataGridViewCellStyle()))
            TruyenMauTests.DatTruong(frm, "_rTienDef", tm)
            TruyenMauTests.DatTruong(frm, "_MaThuChi", 7)
            TruyenMauTests.DatTruong(frm, "_TienPhieu", 100D)
            Dim cot = CType(frm.GetType().GetProperty("dtcSotien", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), DataGridViewColumn).Index
            Goi(frm, "dtgNguonTien_CellDoubleClick", luoi, New DataGridViewCellEventArgs(cot, 1))
            ' 70 is the slip total of 100 less the 30 of source 2. The 40 that source 3 held
            ' before is not subtracted.
            Assert.Equal(70D, CDec(the("sotien")))
        End Using
    End Sub

    <Fact>
    Public Sub VanTay_KhongCoDauDoc_KetQuaThatBai()
        Using f As New ThuChi.frmVanTay("BN01", "53", "BN01_7", ThuChi.TrangThaiVanTay.KySo)
            ' With these arguments, ThucHien returns KySoFail and leaves a non-empty Loi.
            Assert.Equal(ThuChi.ReKyVanTay.KySoFail, f.ThucHien())
            Assert.NotEqual("", f.Loi)
        End Using
    End Sub
End Class
