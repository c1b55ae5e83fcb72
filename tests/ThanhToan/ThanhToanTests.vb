Imports System.Windows.Forms
Imports ThanhToanCore
Imports Xunit

''' <summary>
''' The billing library (013): the insurance co-payment and price-difference rules on values the
''' tests give, and its jobs through the data layer up to the SQL Server boundary.
''' </summary>
Public Class ThanhToanTests

    ''' <summary>The host contract as a test gives it: fixed formats, settings from a dictionary.</summary>
    Friend Class HisThu
        Inherits HisSupport
        ''' <summary>
        ''' This dictionary backs LayThietLap below. Tests fill it before calling code that reads
        ''' settings, such as invoice numbering.
        ''' </summary>
        Public ThietLap As New Dictionary(Of String, Object)
        ''' <summary>
        ''' The clock, machine and user are fixed so the library's results repeat on every run.
        ''' </summary>
        Public Overrides ReadOnly Property Now As Date = #2024-05-01 10:00#
        Public Overrides ReadOnly Property sIdMay_ As String = "MAYTEST"
        Public Overrides ReadOnly Property iNguoiDungID_ As Integer = 1
        Public Overrides ReadOnly Property bTaiKhoanPhanMem_ As Boolean = False
        Public Overrides ReadOnly Property bTaiKhoanQuanTri_ As Boolean = False
        Public Overrides ReadOnly Property sMaCoSoKCB As String = ""
        Public Overrides ReadOnly Property iDinhDangGia_ As Integer = 2
        Public Overrides ReadOnly Property iDinhDangSoLuong_ As Integer = 2
        Public Overrides ReadOnly Property iDinhDangThanhTien_ As Integer = 0
        Public Overrides Function AiLam() As String
            Return "test"
        End Function
        Public Overrides Function LayAiLam(aiLam As String) As String
            Return aiLam
        End Function
        ''' <summary>
        ''' Logging does nothing, so jobs can run without a log table.
        ''' </summary>
        Public Overrides Sub LuuVetNguoiDungDb(db As CommonComponents.IDatabaseAccess, luuVet As DuLieuLV, dienGiai As String, tenMenu As String)
        End Sub
        ''' <summary>
        ''' A code that is not in the dictionary returns Nothing.
        ''' </summary>
        Public Overrides Function LayThietLap(maThietLap As String) As Object
            Return If(ThietLap.ContainsKey(maThietLap), ThietLap(maThietLap), Nothing)
        End Function
        ''' <summary>
        ''' Generates a code without touching db: the first suffix plus "1".
        ''' </summary>
        Public Overrides Function fSinhMaDb(db As CommonComponents.IDatabaseAccess, tableName As String, columnName As String, Optional chuoiNoiThem As String = "", Optional dieuKien As String = "", Optional dinhDang As String = "", Optional bonho As Boolean = False, Optional boxonglay As Boolean = False, Optional ByRef msgErr As String = "", Optional chuoiNoiThem1 As String = "") As String
            Return chuoiNoiThem & "1"
        End Function
        ''' <summary>
        ''' These host checks all pass, so the tests reach only the library's own checks.
        ''' </summary>
        Public Overrides Function CheckQuyen(loaiQuyen As LoaiQuyen, maQuyen As String, chucNang As ChucNang, Optional msg As String = "", Optional showMsg As Boolean = True, Optional sMaKk As String = "", Optional sMaPhong As String = "", Optional bRefreshCache As Boolean = True) As Boolean
            Return True
        End Function
        Public Overrides Function CapNhatThanhToanCt(dtThanhToanCt As DataTable, maDoiTuong As Integer, Optional ByRef msg As String = "") As Boolean
            Return True
        End Function
        Public Overrides Function DaKyTheoBenhNhan(oMakcb As String) As Boolean
            Return True
        End Function
        Public Overrides Function KiemTraTraDoChua(makcb As String, Optional ByRef msg As String = "") As Boolean
            Return True
        End Function
        Public Overrides Function KiemSoatTienPhongYC(makcb As String, ByRef sMsg As String) As Boolean
            Return True
        End Function
        Public Overrides Function TuDongTaoKetThucKhamBenhDb(db As CommonComponents.IDatabaseAccess, makcb As String, ngayRaVien As Date, Optional ByRef msg As String = "", Optional khongKiemTra As Boolean = False, Optional manhanvienkham As Integer = -1) As Boolean
            Return True
        End Function
    End Class

    ''' <summary>Reaches the library's protected computations.</summary>
    Private Class Probe
        Inherits ThanhToanHelper
        ''' <summary>
        ''' Inheriting ThanhToanHelper lets these shared wrappers call its protected computations.
        ''' The remaining inputs are passed as Nothing, and the last flag as False.
        ''' </summary>
        Shared Function TinhBH(cp As DataTable, mh As DataTable, gop As DataTable, stent As DataTable) As String
            Return TinhTienBH(cp, mh, gop, stent, Nothing, Nothing, Nothing, False)
        End Function
        Shared Function TinhChenh(cp As DataTable, chenh As DataTable, mh As DataTable) As String
            Return TinhTienChenh(Nothing, "BN1", cp, chenh, mh, Nothing)
        End Function
        Shared Function NguonKhac(cp As DataRow, nk As DataTable) As DataRow
            Return LayTlNguonChiTraKhac(cp, nk)
        End Function
    End Class

    ''' <summary>
    ''' Each test instance gets its own host, and its ThietLap starts empty.
    ''' </summary>
    Private ReadOnly His As New HisThu

    Public Sub New()
        ' HisHelper is shared, so each test installs its own host before running. A setting one
        ' test writes into ThietLap does not reach the next test.
        ThanhToanConfigs.HisHelper = His
    End Sub

    ''' <summary>Columns as name / default pairs; a Type as default means a null of that type.</summary>
    Private Shared Function Bang(ParamArray cot() As Object) As DataTable
        ' Arguments come in pairs of column name and default. For example, ("tyle", 100D) makes a
        ' Decimal column that defaults to 100. An odd count would read past the end of the array
        ' at cot(i + 1) and throw.
        Dim tb As New DataTable
        For i = 0 To cot.Length - 1 Step 2
            ' A Type as the second item gives that column type. Any other value gives the column
            ' its runtime type.
            Dim kieu As Type = If(TypeOf cot(i + 1) Is Type, CType(cot(i + 1), Type), cot(i + 1).GetType())
            Dim c = tb.Columns.Add(CStr(cot(i)), kieu)
            ' Only real values become defaults. A Type column starts as DBNull in each new row.
            If Not TypeOf cot(i + 1) Is Type Then c.DefaultValue = cot(i + 1)
        Next
        Return tb
    End Function
    Private Shared Function Dong(tb As DataTable, ParamArray gt() As Object) As DataRow
        ' NewRow fills every column with the defaults from Bang. The pairs then override the named
        ' columns, and a name not in the table throws.
        Dim r = tb.NewRow()
        For i = 0 To gt.Length - 1 Step 2
            r(CStr(gt(i))) = gt(i + 1)
        Next
        ' The row is added and also returned, so tests can read results back from the same row.
        tb.Rows.Add(r)
        Return r
    End Function

    Private Shared Function ChiPhi() As DataTable
        Dim D = GetType(Decimal), B = GetType(Boolean), I = GetType(Integer)
        ' Each row is one cost line. The defaults describe an unpaid line with quantity 1, rate
        ' 100 and price 0. Columns given as a Type start as DBNull, and several of them, such as
        ' dongiabhyt, thanhtienbh, tienbh and tienbn, are read back as results below.
        Return Bang("dathu", False, "latienkham", False, "ladichvu", False, "chiphicu", False, "maloaik", 1, "dmtyle", D, "tyle", 100D,
                    "tyletren100pt", False, "dmtyletren100pt", False, "lankhambh", 0, "lantienkhambh", 1, "lankhamvp", 0, "lantienkhamvp", 1,
                    "soluong", 1D, "soluongtl", 0D, "soluongst", D, "stentlanthu", I, "lastent", False, "lankestent", 1, "dongiabhyt", D,
                    "giabhyt", D, "kythuatcao", False, "dongia", 0D, "khongadtranktc", False, "idnhomgia", 1, "mahh", 1, "thanhtienst", D,
                    "thanhtienbhst", D, "thanhtien", D, "thanhtienbh", D, "magopktc", 0, "idm", 0, "lankhamth", 1, "ngay", #2024-05-01#,
                    "idtl", 0, "cpngoaigoi", False, "ktcvuottran", B, "pthuong", D, "tienbh", D, "tienbn", D, "tienbncct", D, "theoptthe", B,
                    "tienphulieu", D, "tientrongtuyen", D, "tiennk", D, "idtlnguonkhac", I)
    End Function
    Private Shared Function MucHuong() As DataTable
        Dim D = GetType(Decimal), B = GetType(Boolean)
        ' Benefit rows. ptthe and pthuong default to 80, the 80% in the package example's
        ' arithmetic. idm 0 and lankhamth 1 equal the cost-line defaults, so Dong(mh) alone gives
        ' a row with the same values as a default line.
        Return Bang("idm", 0, "lankhamth", 1, "giabv", 0D, "khoangtl", "", "hieulucden", #2030-01-01#, "tranktc", D, "thanhtien", 0D,
                    "thanhtienphulieu", 0D, "tyle", 100D, "tyletren100pt", False, "dmtyle", 100D, "dmtyletren100pt", False, "sothe", "",
                    "ptthe", 80D, "ngaymcct", GetType(Date), "ngayktmcct", GetType(Date), "pthuong", 80D, "dungtuyen", True, "theoptthe", False)
    End Function
    Private Shared Function GopNhom() As DataTable
        ' Package groups. The package test adds a row with magopktc 7 and idtlgoi 5, and gives its
        ' cost lines magopktc 7 and idtl 5.
        Return Bang("magopktc", 0, "tennhom", False, "idtlgoi", 0)
    End Function
    Private Shared Function MucStent() As DataTable
        ' Stent limit rows. The stent test sets sotienmax as the unit-price cap and tyle as the
        ' rate that ends up on the line.
        Return Bang("khongadtranktc", False, "stentlanthu", 1, "theoptthe", False, "idnhomgia", 1, "sotienmax", 0D, "tyle", 100D)
    End Function

    <Fact>
    Public Sub TinhTienBH_TienKhamTheoLanKham_100_30_30_30_10_0()
        Dim cp = ChiPhi(), mh = MucHuong()
        Dong(mh)
        For lan = 1 To 6
            ' Visits 1 to 6, numbered by lantienkhambh and each priced 30,000, are expected to get
            ' rates 100, 30, 30, 30, 10 and 0, in that order.
            Dong(cp, "latienkham", True, "lantienkhambh", lan, "dongia", 30000D)
        Next
        ' A third visit whose quantity is all returned is paid in full.
        Dong(cp, "latienkham", True, "lantienkhambh", 3, "soluongtl", 1D, "dongia", 30000D)
        ' An empty string means the computation reported no error.
        Assert.Equal("", Probe.TinhBH(cp, mh, GopNhom(), MucStent()))
        Assert.Equal({100D, 30D, 30D, 30D, 10D, 0D, 100D}, cp.AsEnumerable().Select(Function(r) CDec(r("tyle"))).ToArray())
        ' lankhambh is filled in from the line's visit number, so the third row ends up with 3.
        Assert.Equal(3, CInt(cp.Rows(2)("lankhambh")))
    End Sub

    <Fact>
    Public Sub TinhTienBH_KyThuatCao_DonGiaBHYTBiChanTheoTranKTC()
        Dim cp = ChiPhi(), mh = MucHuong()
        ' With this benefit row, the high-tech line's insured unit price of 50,000,000 is expected
        ' to stop at the 45,000,000 ceiling.
        Dong(mh, "giabv", 1D, "khoangtl", "V", "tranktc", 45000000D)
        Dim r = Dong(cp, "kythuatcao", True, "dongia", 50000000D)
        Assert.Equal("", Probe.TinhBH(cp, mh, GopNhom(), MucStent()))
        Assert.Equal(45000000D, CDec(r("dongiabhyt")))
    End Sub

    <Fact>
    Public Sub TinhTienBH_GoiKTCVuotTran_PhanBoTranTheoThanhTien()
        Dim cp = ChiPhi(), mh = MucHuong(), gop = GopNhom()
        Dong(mh, "tranktc", 36000000D)
        Dong(gop, "magopktc", 7, "tennhom", True, "idtlgoi", 5)
        ' Both high-tech lines belong to package 7 and total 60,000,000 against a 36,000,000
        ' ceiling, so the ceiling is shared out in proportion to each line's amount.
        Dim r = Dong(cp, "kythuatcao", True, "idtl", 5, "magopktc", 7, "dongia", 20000000D, "giabhyt", 20000000D)
        Dong(cp, "kythuatcao", True, "idtl", 5, "magopktc", 7, "dongia", 40000000D, "giabhyt", 40000000D)
        Assert.Equal("", Probe.TinhBH(cp, mh, gop, MucStent()))
        ' 20,000,000 × 36,000,000 / 60,000,000 × 80% = 9,600,000; co-payment 12,000,000 − 9,600,000.
        Assert.True(CBool(r("ktcvuottran")))
        Assert.Equal(9600000D, CDec(r("tienbh")))
        ' tienbn is the patient's whole share: 20,000,000 − 9,600,000 = 10,400,000. That is the
        ' 2,400,000 co-payment plus the 8,000,000 above this line's 12,000,000 part of the
        ' ceiling.
        Assert.Equal(10400000D, CDec(r("tienbn")))
        Assert.Equal(2400000D, CDec(r("tienbncct")))
    End Sub

    <Fact>
    Public Sub TinhTienBH_Stent_GiaBHYTBiChanTheoMucTienToiDa()
        Dim cp = ChiPhi(), mh = MucHuong(), stent = MucStent()
        Dong(mh)
        ' The limit caps the unit price at 36,000,000 and sets the rate to 50%. For quantity 1,
        ' 36,000,000 × 50% gives the 18,000,000 insured amount checked below.
        Dong(stent, "sotienmax", 36000000D, "tyle", 50D)
        Dim r = Dong(cp, "lastent", True, "dongia", 40000000D, "giabhyt", 40000000D)
        Assert.Equal("", Probe.TinhBH(cp, mh, GopNhom(), stent))
        Assert.Equal(36000000D, CDec(r("dongiabhyt")))
        Assert.Equal(50D, CDec(r("tyle")))
        Assert.Equal(18000000D, CDec(r("thanhtienbh")))
    End Sub

    <Fact>
    Public Sub TinhTienBH_StentKhongCoDanhMucMucTien_BaoLoi()
        Dim cp = ChiPhi(), mh = MucHuong()
        Dong(mh)
        Dong(cp, "lastent", True, "dongia", 40000000D, "giabhyt", 40000000D)
        ' The line is a stent, but the limit table has no rows, so this message is returned
        ' instead of an empty string.
        Assert.Equal("Danh mục mức tiền Stent vẫn chưa được thiết lập, xin vui lòng kiểm tra lại.", Probe.TinhBH(cp, mh, GopNhom(), MucStent()))
    End Sub

    Private Shared Function ChiPhiChenh() As DataTable
        Dim D = GetType(Decimal), B = GetType(Boolean)
        ' Surcharge cost lines. By default each is an unpaid service line at rate 100 with no
        ' exemption flags. mathanhtoan and mathanhtoanct give the receipt and its detail line.
        Return Bang("mathanhtoan", 0, "mathanhtoanct", 0, "makcb", "BN1", "ladichvu", True, "dathu", False, "maloaik", 1, "luoncochenh", False,
                    "kkkhongcochenh", False, "dtkhongcochenh", False, "tlcochenh", B, "soluongst", 1D, "tienchdm", 0D, "dangdtkhongcochenhdv", False,
                    "dmkhoanthekhchenhdm", GetType(String), "dmloaidvthekhchenhdm", GetType(String), "tienchenhdm", D, "tyle", 100D,
                    "cochenhtyle", False, "dongiabhyt", D, "dongia", 0D, "khongcochenhgia", False, "cotienchenh", B)
    End Function
    Private Shared Function Chenh() As DataTable
        ' Surcharge rows. In these tests exactly one of chenhdm, chenhtyle and chenhgia is set on
        ' each row, and dathu marks a surcharge already collected.
        Return Bang("mathanhtoan", 0, "mathanhtoanct", 0, "makcb", "", "sotien", GetType(Decimal), "chenhdm", False, "chenhtyle", False, "chenhgia", False, "dathu", False)
    End Function
    Private Shared Function MucHuongChenh() As DataTable
        ' Exemption rows, keyed by patient. The table is empty unless a test adds a row.
        Return Bang("makcb", "", "thoidiembd", #2024-01-01#, "khongcochenh", False, "mathe", "", "maql", "")
    End Function

    <Fact>
    Public Sub TinhTienChenh_ChenhGia_ChenhTyLe_ChenhDinhMuc()
        Dim cp = ChiPhiChenh(), ch = Chenh()
        ' Price surcharge: (120,000 − 100,000) × 3 = 60,000.
        Dong(cp, "mathanhtoan", 1, "mathanhtoanct", 11, "soluongst", 3D, "dongia", 120000D, "dongiabhyt", 100000D)
        ' Rate surcharge: 100,000 × 2 × (100 − 80)% = 40,000.
        Dong(cp, "mathanhtoan", 2, "mathanhtoanct", 21, "soluongst", 2D, "dongia", 100000D, "tyle", 80D, "cochenhtyle", True)
        ' Norm surcharge: 15,000 × 2 = 30,000. tienchenhdm keeps the per-unit 15,000.
        Dim dm = Dong(cp, "mathanhtoan", 3, "mathanhtoanct", 31, "soluongst", 2D, "dongia", 50000D, "tienchdm", 15000D)
        ' A maloaik 2 line priced above its insured price still gets no surcharge. Its surcharge
        ' row, accepted beforehand, is deleted, which leaves three live rows.
        Dim bn100 = Dong(cp, "mathanhtoan", 4, "mathanhtoanct", 41, "maloaik", 2, "dongia", 120000D, "dongiabhyt", 100000D)
        Dong(ch, "mathanhtoan", 4, "mathanhtoanct", 41, "sotien", 5D, "chenhgia", True).AcceptChanges()
        Assert.Equal("", Probe.TinhChenh(cp, ch, MucHuongChenh()))
        ' Deleted rows stay in the table until AcceptChanges, so live rows are picked by RowState.
        Dim song = ch.AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).ToArray()
        Assert.Equal(3, song.Length)
        Assert.Equal(60000D, CDec(song.Single(Function(r) CInt(r("mathanhtoanct")) = 11 AndAlso CBool(r("chenhgia")))("sotien")))
        Assert.Equal(40000D, CDec(song.Single(Function(r) CInt(r("mathanhtoanct")) = 21 AndAlso CBool(r("chenhtyle")))("sotien")))
        Assert.Equal(30000D, CDec(song.Single(Function(r) CInt(r("mathanhtoanct")) = 31 AndAlso CBool(r("chenhdm")))("sotien")))
        Assert.Equal(15000D, CDec(dm("tienchenhdm")))
        Assert.False(CBool(bn100("cotienchenh")))
    End Sub

    <Fact>
    Public Sub TinhTienChenh_HaiDongChenhCungLoaiTrenMotChiPhi_BaoLoi()
        Dim cp = ChiPhiChenh(), ch = Chenh()
        ' Two detail lines of one receipt each get their own price surcharge row: no error.
        Dong(cp, "mathanhtoan", 1, "mathanhtoanct", 11, "soluongst", 1D, "dongia", 120000D, "dongiabhyt", 100000D)
        Dong(cp, "mathanhtoan", 1, "mathanhtoanct", 12, "soluongst", 1D, "dongia", 120000D, "dongiabhyt", 100000D)
        ' The two detail lines get one surcharge row each, which is not a duplicate.
        Assert.Equal("", Probe.TinhChenh(cp, ch, MucHuongChenh()))
        ' Two collected price surcharge rows on one cost line are reported.
        cp = ChiPhiChenh() : ch = Chenh()
        Dong(cp, "mathanhtoan", 1, "mathanhtoanct", 11, "soluongst", 1D, "dongia", 120000D, "dongiabhyt", 100000D)
        Dong(ch, "mathanhtoan", 1, "mathanhtoanct", 11, "sotien", 20000D, "chenhgia", True, "dathu", True)
        Dong(ch, "mathanhtoan", 1, "mathanhtoanct", 11, "sotien", 20000D, "chenhgia", True, "dathu", True)
        ' Accepting makes both rows Unchanged, like rows just read from the database.
        ch.AcceptChanges()
        Assert.StartsWith("Các dòng chi phí sau có nhiều hơn 1 dòng tiền chênh trên một loại chênh:", Probe.TinhChenh(cp, ch, MucHuongChenh()))
    End Sub

    <Fact>
    Public Sub TinhTienChenh_TinhLai_DongChenhDaThuKhongNhanDoi_MienTheoMaQL()
        Dim cp = ChiPhiChenh(), ch = Chenh(), mh = MucHuongChenh()
        Dong(mh, "makcb", "BN1", "mathe", "DN", "maql", "ABC")
        Dong(cp, "mathanhtoan", 1, "mathanhtoanct", 11, "soluongst", 1D, "dongia", 120000D, "dongiabhyt", 100000D)
        ' The exemption list holds the card code and the management code joined in lower case
        ' inside braces. The benefit row above is expected to match this entry.
        Dim dm = Dong(cp, "mathanhtoan", 2, "mathanhtoanct", 21, "soluongst", 2D, "dongia", 50000D, "tienchdm", 15000D, "dmkhoanthekhchenhdm", "{dnabc}")
        ' Line 11's price surcharge was already collected; line 21 has a row added earlier in this session.
        Dim daThu = Dong(ch, "mathanhtoan", 1, "mathanhtoanct", 11, "sotien", 20000D, "chenhgia", True, "dathu", True)
        ch.AcceptChanges()
        Dong(ch, "mathanhtoan", 2, "mathanhtoanct", 21, "sotien", 30000D, "chenhdm", True)
        ' The collected row must keep its 20,000: a surcharge already collected is neither
        ' replaced nor added again.
        Assert.Equal("", Probe.TinhChenh(cp, ch, mh))
        Assert.Equal(20000D, CDec(daThu("sotien")))
        ' The card "DN" + management code "ABC" is on the line's exemption list: no norm surcharge.
        Assert.False(ch.AsEnumerable().Any(Function(r) r.RowState <> DataRowState.Deleted AndAlso CInt(r("mathanhtoanct")) = 21))
        ' When the exemption applies, tienchenhdm is cleared to DBNull.
        Assert.True(IsDBNull(dm("tienchenhdm")))
        ' Run again before the changes are accepted.
        Assert.Equal("", Probe.TinhChenh(cp, ch, mh))
        ' The second pass over the same tables gives the same result, so a recalculation is
        ' stable.
        Assert.Equal(20000D, CDec(daThu("sotien")))
    End Sub

    <Fact>
    Public Sub TinhTienBH_KhongCoDongMucHuong_VaNguonKhacKhongGan_KhongLoi()
        Dim cp = ChiPhi(), mh = MucHuong()
        Dong(mh)
        ' No benefit-rate row for idm 5: the line keeps its own rate.
        Dong(cp, "idm", 5, "dongia", 100000D)
        Assert.Equal("", Probe.TinhBH(cp, mh, GopNhom(), MucStent()))
        ' A charge with no other funding source id matches no other-source row.
        Dim nk = Bang("autoid", 7, "ngayct", GetType(Date), "ngayhethan", GetType(Date))
        Dong(nk)
        Dim cpNk = Bang("plusbyknbenhnhan_id", GetType(Integer))
        Assert.Null(Probe.NguonKhac(Dong(cpNk), nk))
    End Sub

    <Fact>
    Public Sub SinhSoHoaDon_ThietLapKieuSinhSoKhongHopLe_BaoLoi()
        ' A setting that is not a number makes the call throw an Exception whose message names the
        ' setting. Assert.Throws matches that exact type, and db can be Nothing here.
        His.ThietLap("iKieuSinhSoHoaDon") = "abc"
        Dim ex = Assert.Throws(Of Exception)(Function() ThanhToanHelper.SinhSoHoaDonDb(Nothing, MaLoaiTCs.Thu, 0))
        Assert.Contains("iKieuSinhSoHoaDon", ex.Message)
    End Sub

    ''' <summary>A database that answers the procedures and tables a test gives, and takes every write.</summary>
    Friend Class DbGia
        Implements CommonComponents.IDatabaseAccess
        ''' <summary>
        ''' Procedures and tables share one case-insensitive lookup by name.
        ''' </summary>
        Public ReadOnly Bang As New Dictionary(Of String, DataTable)(StringComparer.OrdinalIgnoreCase)
        Private Function Lay(ten As String, ByRef msg As String) As DataTable
            ' Each read returns a fresh copy, so the library's edits to a result never reach the
            ' stored table. The next call sees the table exactly as the test left it.
            If Bang.ContainsKey(ten) Then Return Bang(ten).Copy()
            ' An unknown name gives Nothing and a message naming it.
            msg = "no table for " & ten
            Return Nothing
        End Function
        Public Function GetTableByProc(procName As String, ByRef msg As String, ParamArray params() As Object) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByProc
            Return Lay(procName, msg)
        End Function
        Public Function GetTableByName(tableName As String, where As String, orderBy As String, cols As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByName
            Return Lay(tableName, msg)
        End Function
        ''' <summary>
        ''' Writes report success without storing anything, and the scalar call returns Nothing.
        ''' </summary>
        Public Function ExecuteProc(procName As String, ByRef msg As String, ParamArray params() As Object) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteProc
            Return True
        End Function
        Public Function UpdateTable(tb As DataTable, tableName As String, acceptChanges As Boolean, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.UpdateTable
            Return True
        End Function
        Public Function ExecuteScalarProc(procName As String, ByRef msg As String, ParamArray params() As Object) As Object Implements CommonComponents.IDatabaseAccess.ExecuteScalarProc
            Return Nothing
        End Function
        Public Function GetDataSetByProc(procName As String, ByRef msg As String, ParamArray params() As Object) As DataSet Implements CommonComponents.IDatabaseAccess.GetDataSetByProc
            ' The remaining calls throw NotSupportedException with the name or SQL, so a path the
            ' tests do not plan for fails at once.
            Throw New NotSupportedException(procName)
        End Function
        Public Function ExecuteQuery(sql As String, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteQuery
            Throw New NotSupportedException(sql)
        End Function
        Public Function GetTableByQuery(sql As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByQuery
            Throw New NotSupportedException(sql)
        End Function
        Public Function GenerateCode(tableName As String, columnName As String, preFixed As String, postFixed As String, where As String, format As String, ByRef msg As String) As String Implements CommonComponents.IDatabaseAccess.GenerateCode
            Throw New NotSupportedException(tableName)
        End Function
    End Class

    ''' <summary>A patient (BN1) with the given payment state and no flag on it.</summary>
    Private Shared Function BenhNhan(daThanhToan As Boolean, daChot As Boolean, daRaVien As Boolean) As DbGia
        Dim db As New DbGia
        ' spgetcotrangthai has no rows, so no other task holds the patient; the test after next
        ' blocks payment by adding a row. spgetkhoaphongbn also has no rows.
        db.Bang("spgetcotrangthai") = Bang("maloaico", 0, "info", "", "ngaybd", #2024-05-01#, "idmay", "")
        Dim tt = Bang("makcb", "BN1", "dathanhtoan", daThanhToan, "dachotthanhtoan", daChot, "daravien", daRaVien)
        Dong(tt)
        db.Bang("spgettrangthaibn") = tt
        Dim kt = Bang("msg", "", "alert", "")
        Dong(kt)
        ' The pre-payment check returns one row with an empty msg and alert.
        db.Bang("spchktruocthanhtoan") = kt
        db.Bang("spgetkhoaphongbn") = Bang("makk", 1, "maphong", 1)
        Return db
    End Function

    <Fact>
    Public Sub ThanhToanBN_KiemTraTrangThai()
        Dim msg = ""
        ' In order, these are a re-run on an unpaid patient, a normal run on a paid patient, a
        ' re-run on a closed account, and a run before discharge. Each returns False with its own
        ' message.
        Assert.False(ThanhToanHelper.ThanhToanBNdb(BenhNhan(False, False, True), "BN1", options:=ThanhToanOptions.ThanhToanLai, msg:=msg))
        Assert.Equal("Không thể chạy thanh toán lại cho bệnh nhân chưa thanh toán.", msg)
        Assert.False(ThanhToanHelper.ThanhToanBNdb(BenhNhan(True, False, True), "BN1", msg:=msg))
        Assert.Equal("Bệnh nhân đã thanh toán ra viện.", msg)
        Assert.False(ThanhToanHelper.ThanhToanBNdb(BenhNhan(True, True, True), "BN1", options:=ThanhToanOptions.ThanhToanLai, msg:=msg))
        Assert.Equal("Bệnh nhân đã được khóa sổ thanh toán.", msg)
        Assert.False(ThanhToanHelper.ThanhToanBNdb(BenhNhan(False, False, False), "BN1", msg:=msg))
        Assert.Equal("Bệnh nhân chưa đăng ký ra viện (kết thúc khám bệnh).", msg)
    End Sub

    <Fact>
    Public Sub ThanhToanBN_BenhNhanDangCoCoTrangThai_KhongThanhToan()
        Dim db = BenhNhan(False, False, True)
        ' A row with maloaico 1 from machine MAYKHAC, not the host's MAYTEST, blocks payment. The
        ' message names the patient and the task.
        Dong(db.Bang("spgetcotrangthai"), "maloaico", 1, "idmay", "MAYKHAC")
        Dim msg = ""
        Assert.False(ThanhToanHelper.ThanhToanBNdb(db, "BN1", msg:=msg))
        Assert.Contains("Bệnh nhân [BN1] đang được thực hiện tác vụ [Chuyển khoản thanh toán].", msg)
    End Sub

    <Fact>
    Public Sub ChuyenKhoanTT_KhongCoChiPhiNaoDeChuyen_KhongLamGi()
        Dim msg = ""
        ' An empty transfer list returns True and leaves msg empty.
        Assert.True(ThanhToanHelper.ChuyenKhoanTTdb(New DbGia, "BN1", New ChuyenKhoanInfo() {}, msg:=msg))
        Assert.Equal("", msg)
    End Sub

    <Fact>
    Public Sub GetTenChiPhi_TenGoc_DongMoiThemVaDongDaSua()
        Dim cp = Bang("tenhh", "", "mahh", GetType(Integer))
        Dim moi = Dong(cp, "tenhh", "Paracetamol")
        ' For an Added row, the current name is used.
        Assert.Equal("Paracetamol", ThanhToanHelper.GetTenChiPhi(moi, False, True))
        cp.AcceptChanges()
        moi("tenhh") = "Aspirin"
        ' After AcceptChanges and an edit, the original "Paracetamol" is returned, not the current
        ' "Aspirin".
        Assert.Equal("Paracetamol", ThanhToanHelper.GetTenChiPhi(moi, False, True))
    End Sub

    <Fact>
    Public Sub TrangThaiBN_ChuaRaVien_TenDangDieuTri_DocDuoc()
        Dim db As New DbGia
        ' Date columns given as a Type stay DBNull, and the state reports them as Date.MinValue.
        Dim tt = Bang("makcb", "BN1", "ngayrv", GetType(Date), "ngaytt", GetType(Date), "ngayinphoicuoi", GetType(Date), "tendangdieutri", "")
        Dong(tt, "tendangdieutri", "Ngoại trú")
        db.Bang("spgettrangthaibn") = tt
        Dim bn As New TrangThaiBN("BN1", LayTrangThaiBNOptions.TatCa, db)
        Assert.Equal(Date.MinValue, bn.NgayRaVien)
        Assert.Equal(Date.MinValue, bn.NgayThanhToan)
        Assert.Equal(Date.MinValue, bn.NgayInPhoiCuoi)
        Assert.Equal("Ngoại trú", bn.TenDangDieuTri)
    End Sub

    <Fact>
    Public Sub TrangThaiBN_NapLai_KhongLanDuLieuBenhNhanKhac()
        Dim db As New DbGia
        Dim bn1 = Bang("makcb", "BN1", "mabn", "M1", "dathanhtoan", False)
        Dong(bn1)
        db.Bang("spgettrangthaibn") = bn1
        Dim bn As New TrangThaiBN("BN1", LayTrangThaiBNOptions.TatCa, db)
        ' The next patient's load carries no patient code column.
        Dim bn2 = Bang("makcb", "BN2", "dathanhtoan", True)
        Dong(bn2)
        db.Bang("spgettrangthaibn") = bn2
        Assert.True(bn.SetMaKCB("BN2", LayTrangThaiBNOptions.TatCa))
        Assert.True(bn.DaThanhToan)
        Assert.Equal("", bn.MaBN)
        ' A state built on the second row of a list refreshes that row, not the first.
        Dim ds = Bang("makcb", "", "dathanhtoan", False)
        Dim dau = Dong(ds, "makcb", "BN1")
        Dim hai = Dong(ds, "makcb", "BN2")
        ' Built on the list's second row. Refreshing writes the loaded state into that row only,
        ' and dau keeps False.
        Dim tuDong As New TrangThaiBN(hai, db)
        Assert.True(tuDong.RefreshData(LayTrangThaiBNOptions.DaThanhToan))
        Assert.True(tuDong.DaThanhToan)
        Assert.False(CBool(dau("dathanhtoan")))
    End Sub

    <Fact>
    Public Sub TrangThaiBN_Clone_DocDuoc_KhongChungDong()
        Dim db As New DbGia
        Dim tt = Bang("makcb", "BN1", "dathanhtoan", False)
        Dong(tt)
        db.Bang("spgettrangthaibn") = tt
        ' The clone shares db and NapBenhNhanDaXoa but has its own data row. Editing the source
        ' row afterwards leaves the clone's DaThanhToan False.
        Dim bn As New TrangThaiBN("BN1", LayTrangThaiBNOptions.TatCa, db) With {.NapBenhNhanDaXoa = True}
        Dim ban = CType(bn.Clone(), TrangThaiBN)
        Assert.False(ban.DaThanhToan)
        Assert.Same(db, ban.DB)
        Assert.True(ban.NapBenhNhanDaXoa)
        bn.DataRow("dathanhtoan") = True
        Assert.False(ban.DaThanhToan)
    End Sub

    ''' <summary>The program's data layer over the SQL Server stand-in, on an empty data file.</summary>
    Private Shared Function MayChu() As CommonComponents.IDatabaseAccess
        ' Each call gets its own file name, so tests never share a store.
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "thanhtoan_" & Guid.NewGuid().ToString("N") & ".xml")
        Return New LrSystemCore.ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")
    End Function

    <Fact>
    Public Sub TinhTienBN_DenSqlServer()
        Dim msg = ""
        ' The store has no procedures, so the procedure the job fails on appears in msg. With
        ' KhongKtCoTrangThai it is spgettrangthaibn; the other jobs below report spgetcotrangthai.
        Assert.False(ThanhToanHelper.TinhTienBNdb(MayChu(), "BN1", TinhTienBNOptions.KhongKtCoTrangThai, msg))
        Assert.Contains("spgettrangthaibn", msg)
    End Sub

    <Fact>
    Public Sub ThanhToanBN_DenSqlServer()
        Dim msg = ""
        Assert.False(ThanhToanHelper.ThanhToanBNdb(MayChu(), "BN1", msg:=msg))
        Assert.Contains("spgetcotrangthai", msg)
    End Sub

    <Fact>
    Public Sub HuyThanhToanBN_DenSqlServer()
        Dim msg = ""
        Assert.False(ThanhToanHelper.HuyThanhToanBNDb(MayChu(), "BN1", msg:=msg))
        Assert.Contains("spgetcotrangthai", msg)
    End Sub

    <Fact>
    Public Sub ChuyenKhoanTT_DenSqlServer()
        Dim msg = ""
        ' This overload takes the cost line ids as one comma-separated string.
        Assert.False(ThanhToanHelper.ChuyenKhoanTTdb(MayChu(), "BN1", "11, 12", 2, msg:=msg))
        Assert.Contains("spgetcotrangthai", msg)
    End Sub

    <Fact>
    Public Sub ChuyenDoiTuongBN_DenSqlServer()
        Dim msg = ""
        Assert.False(ThanhToanHelper.ChuyenDoiTuongBNdb(MayChu(), "BN1", 2, msg:=msg))
        Assert.Contains("spgetcotrangthai", msg)
    End Sub

    <Fact>
    Public Sub SinhSoHoaDon_TheoQuyen_DenSqlServer()
        ' Numbering by SinhTheoQuyen leads to spsinhsohoadon, whose failure shows up in msg. The
        ' return value is not checked.
        His.ThietLap("iKieuSinhSoHoaDon") = CInt(KieuSinhSoHoaDons.SinhTheoQuyen)
        Dim msg = ""
        ThanhToanHelper.SinhSoHoaDonDb(MayChu(), MaLoaiTCs.Thu, 0, 5, 1, "", msg)
        Assert.Contains("spsinhsohoadon", msg)
    End Sub

End Class
