Imports LrSystemCore
Imports Xunit

''' <summary>020: the cashier's jobs and the program's own forms it opens, run against the SQL Server stand-in and the
''' e-invoice / cashless billing stand-ins (stubs/Hddt, stubs/ThanhToanKhongTienMat).</summary>
<Collection("Controls")>
Public Class ThuChiTests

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
        t.PrimaryKey = {t.Columns("mathuchi")}
        t.Rows.Add(7, "BN01", "T24000007", 150000D, False, DBNull.Value, DBNull.Value, DBNull.Value)
        Dim d = ds.Tables.Add("dieuchinh")
        d.Columns.Add("madieuchinh", GetType(Integer)) : d.Columns.Add("makcb", GetType(String)) : d.Columns.Add("ct", GetType(Integer))
        d.Columns.Add("maloaidc", GetType(Integer)) : d.Columns.Add("mathanhtoanct", GetType(Integer)) : d.Columns.Add("ghichu", GetType(String))
        d.Columns.Add("sotien", GetType(Decimal))
        d.PrimaryKey = {d.Columns("madieuchinh")}
        d.Rows.Add(1, "BN01", 2401, 6, DBNull.Value, "BHYT tư nhân", -5000D)
        Dim k = ds.Tables.Add("khoaca")
        k.Columns.Add("makhoaca", GetType(Integer)).AutoIncrement = True : k.Columns.Add("loaikhoa", GetType(Integer))
        k.Columns.Add("denngay", GetType(Date)) : k.Columns.Add("manv", GetType(Integer)) : k.Columns.Add("ngay", GetType(Date))
        k.PrimaryKey = {k.Columns("makhoaca")}
        Dim s = ds.Tables.Add("SinhMaTM")
        For Each c In {"TableName", "ColumnName", "wh"}
            s.Columns.Add(c, GetType(String))
        Next
        s.Columns.Add("value", GetType(Long))
        s.PrimaryKey = {s.Columns("TableName"), s.Columns("ColumnName"), s.Columns("wh")}
        StandIn.MoDuLieu(ds, "p020")
        ' The billing library reaches the database through its host, as the program's start sets it.
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        ThanhToanCore.ThanhToanConfigs.HisHelper = New LrHelperCore.ThanhToanHisSupport()
        Return ModConnectData.duLieuLamViec_
    End Function

    Private Shared Function Phieu(db As ConnectData) As DataRow
        Return db.LayBangThamSo("SELECT * FROM thuchi WHERE mathuchi = @mathuchi", "", "mathuchi", SqlDbType.Int, 7).Rows(0)
    End Function

    ''' <summary>Points [HDDT] Url at a running e-invoice stand-in.</summary>
    Private Shared Sub ChayDichVuHddt()
        Dim url = "http://localhost:18765/hddt/"
        HddtService.Start(url)
        ModSystem.mIni_ = New clsIniFile(IO.Path.Combine(IO.Path.GetTempPath(), "p020_" & Guid.NewGuid().ToString("N") & ".ini"))
        ModSystem.mIni_.WriteString("Url", "HDDT") = url
    End Sub

    ''' <summary>The ways the program opens the cashier screen (slip kind by enum, by number).</summary>
    <Fact>
    Public Sub CuaSoThuTien_MoTuChuongTrinh_TheoLoaiPhieu()
        KetNoi()
        ModSystem.sMakcbLink = ""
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
        Using frm As New ThuChi.frmChonGoiDeThu()
            frm.Show()
            Application.DoEvents()
            ModMsgBox.ThongBaoCuoi = ""
            TruyenMauTests.Nut(frm, "btnChon").PerformClick()
            Assert.Equal("Không có gói chi phí nào được tích chọn.", ModMsgBox.ThongBaoCuoi)
            Dim goi As New DataTable()
            goi.Columns.Add("chon", GetType(Boolean)) : goi.Columns.Add("mathanhtoan", GetType(Integer)) : goi.Columns.Add("magoi", GetType(Integer))
            goi.Rows.Add(False, 1, 7) : goi.Rows.Add(False, 1, 65543)
            Dim ct As New DataTable()
            ct.Columns.Add("mathanhtoan", GetType(Integer)) : ct.Columns.Add("magoi", GetType(Integer))
            ct.Rows.Add(1, 7) : ct.Rows.Add(1, 65543)
            TruyenMauTests.DatTruong(frm, "_tbDsThanhToanCt", ct)
            frm.GetType().GetProperty("SrcContent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, goi)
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
            Assert.Contains("dmhinhthuctt", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub XuatHoaDon_GuiDichVu_GhiSoHoaDonVaoPhieu_MotLan()
        Dim db = KetNoi()
        ChayDichVuHddt()
        Dim truoc = HddtService.DaNhan.Count
        ThuChi.frmXuatHoaDon.XuatHoaDonPK("BN01", 7)
        Dim r = Phieu(db)
        Assert.True(CBool(r("guilenthue")))
        Assert.Matches("^\d{7}$", r("sohdthue").ToString())
        Assert.Contains("T24000007", HddtService.DaNhan(truoc))
        ' A slip already sent is not sent again.
        ThuChi.frmXuatHoaDon.XuatHoaDonPK("BN01", 7)
        Assert.Equal(truoc + 1, HddtService.DaNhan.Count)
    End Sub

    <Fact>
    Public Sub DieuChinhHoaDon_CanHoaDonDaXuat_RoiNhanSoMoi()
        Dim db = KetNoi()
        ChayDichVuHddt()
        Dim msg = ""
        Dim frm As New ThuChi.frmDieuChinhHoaDon(ThuChi.frmDieuChinhHoaDon.UsageModes.DieuChinh, HDDTHelper.NoiSuDungs.ThuChi, "BN01") With {.MaThuChiDef = 7}
        Assert.False(frm.ThucHien(msg))
        Assert.Equal("Phiếu chưa xuất hóa đơn điện tử.", msg)
        ThuChi.frmXuatHoaDon.XuatHoaDonPK("BN01", 7)
        Dim so = Phieu(db)("sohdthue").ToString()
        Assert.True(frm.ThucHien(msg), msg)
        Assert.NotEqual(so, Phieu(db)("sohdthue").ToString())
    End Sub

    <Fact>
    Public Sub XuatHoaDon_KhongCoDiaChiDichVu_BaoLoi()
        KetNoi()
        ModSystem.mIni_ = New clsIniFile(IO.Path.Combine(IO.Path.GetTempPath(), "p020_" & Guid.NewGuid().ToString("N") & ".ini"))
        Dim ex = Assert.Throws(Of Exception)(Sub() ThuChi.frmXuatHoaDon.XuatHoaDonPK("BN01", 7))
        Assert.Contains("[HDDT] Url", ex.Message)
    End Sub

    <Fact>
    Public Sub KhoaSo_ChiDanhSachDuocQuyen_VaKiemTraQuaMayChu()
        KetNoi()
        Using frm As New KhoaSo.frmKhoaSo(KhoaSo.DsKhoaSos.Thu_Chi Or KhoaSo.DsKhoaSos.Tam_ung, KhoaSo.DsKhoaSos.Tam_ung)
            Assert.Equal(KhoaSo.DsKhoaSos.TamUng, frm.LoaiChon)
            Dim msg = ""
            Assert.False(frm.KhoaSo(msg))
            Assert.Contains("spchkkhoaso", msg)
        End Using
    End Sub

    <Fact>
    Public Sub DieuChinhTong_ThemLuu_RoiVe0_ChiXoaDieuChinhTong()
        Dim db = KetNoi()
        Using frm As New DieuChinhTong.frmDieuChinhTong With {.MaKCB = "BN01"}
            Dim msg = ""
            Assert.True(frm.Them(-20000D, "Làm tròn", msg), msg)
            Assert.True(frm.Luu(msg), msg)
        End Using
        Dim dem = Function() db.LayBangThamSo("SELECT * FROM dieuchinh WHERE makcb = @makcb", "", "makcb", SqlDbType.NVarChar, "BN01").Rows.Count
        Assert.Equal(2, dem())
        Dim m = ""
        Assert.True(DieuChinhTong.frmDieuChinhTong.DieuChinhVe0("BN01", True, m), m)
        Assert.Equal(1, dem())
        Assert.False(DieuChinhTong.frmDieuChinhTong.DieuChinhVe0("BN01", False, m))
    End Sub

    <Fact>
    Public Sub DanhSachBenhNhan_NapDanhSach_DenChoMayChu_VaChonBenhNhan()
        KetNoi()
        ThanhToanCore.ThanhToanConfigs.DbHelper = ModConnectData.duLieuLamViec_
        Using frm As New DanhSachBN.frmDanhSachBn("DsCsThuTien")
            Dim msg = ""
            Assert.Null(frm.NapDanhSach(msg))
            Assert.Contains("stored procedure", msg)
            ' A row of the list picked by the cashier is handed on with its makcb.
            Dim tb As New DataTable()
            tb.Columns.Add("makcb", GetType(String)) : tb.Rows.Add("BN01")
            Dim luoi = frm.Controls.OfType(Of DataGridView)().First()
            frm.Show()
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
        Dim so = "T24" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Assert.Equal("UNPAID", getQRDong.TrangThai(so))
        Using frm = CType(New LrSystemCore.WThanhToanKhongThienMat("BN01", so, False).TaoForm(), frmThanhToanKhongTienMat)
            Assert.Equal("UNPAID", frm.KiemTra())
            getQRDong.DatDaThanhToan(so)
            Assert.Equal("PAID", frm.KiemTra())
        End Using
        Assert.Equal("PAID", getQRDong.getQRDong_New(so, "", 0)("trangthai"))
    End Sub

    <Fact>
    Public Sub VanTay_KhongCoDauDoc_KetQuaThatBai()
        Using f As New ThuChi.frmVanTay("BN01", "53", "BN01_7", ThuChi.TrangThaiVanTay.KySo)
            Assert.Equal(ThuChi.ReKyVanTay.KySoFail, f.ThucHien())
            Assert.NotEqual("", f.Loi)
        End Using
    End Sub
End Class
