Imports LrSystemCore
Imports LrHelperCore
Imports Xunit

''' <summary>The framework behaviour of the department row of the patient header, ValNull of a zero, the
''' number box's empty text, one print per click, alias.* in the stand-in and the shipped data file.</summary>
<Collection("Controls")>
Public Class FrameworkPrintAndDataTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    Private Shared Function KetNoi(ds As DataSet) As ConnectData
        ' Every call writes to its own GUID-named temp file, so tests never share a data file.
        ' WriteSchema keeps column types, such as the Long madieutri, when the file is read back.
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "framework_" & Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ' The new connection replaces the shared duLieuLamViec_ that the controls read.
        ModConnectData.duLieuLamViec_ = New ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")
        Return ModConnectData.duLieuLamViec_
    End Function

    <Fact>
    Public Sub KhoaChanged_DongCoCotMaHandlerDoc()
        Dim ds As New DataSet("StandIn")
        Dim dk = ds.Tables.Add("dangky")
        dk.Columns.Add("makcb") : dk.Columns.Add("mabn") : dk.Columns.Add("makk") : dk.Columns.Add("manv")
        dk.Rows.Add("BN1", "M1", "K01", "NV1")
        Dim dt = ds.Tables.Add("dieutri")
        dt.Columns.Add("makcb") : dt.Columns.Add("madieutri", GetType(Long)) : dt.Columns.Add("makk")
        dt.Rows.Add("BN1", 7L, "K05")
        KetNoi(ds)
        Dim uc As New uc_HanhChinh, r As DataRow = Nothing
        AddHandler uc.KhoaChanged, Sub(s, e) r = e.BanGhi
        Assert.True(uc.NapBenhNhan("BN1"))
        ' The row merges both tables. khoa NoiTru, ma 7 and makk K05 come from dieutri, so K05
        ' wins over the K01 in dangky. manv NV1 comes from dangky, the only table that has that
        ' column.
        Assert.Equal(CInt(KhoaDieuTri.NoiTru), CInt(r("khoa")))
        Assert.Equal(7L, CLng(r("ma")))
        Assert.Equal("K05", r("makk").ToString())
        Assert.Equal("NV1", r("manv").ToString())
        ' madieutridn and madonnguyen exist on the row although no table supplies them, and they
        ' read as 0 and "".
        Assert.Equal(0L, CLng(ModHieuSys.ValNothing(r("madieutridn"))))
        Assert.Equal("", r("madonnguyen").ToString())
    End Sub

    <Fact>
    Public Sub ValNull_SoKhongLaDBNull()
        ' A zero of any numeric type (Integer, Long or Double) becomes DBNull. Non-zero numbers
        ' come back unchanged, and False is not treated as zero.
        Assert.Equal(DBNull.Value, ModHieuSys.ValNull(0))
        Assert.Equal(DBNull.Value, ModHieuSys.ValNull(0L))
        Assert.Equal(DBNull.Value, ModHieuSys.ValNull(0.0R))
        Assert.Equal(5L, ModHieuSys.ValNull(5L))
        Assert.Equal(False, ModHieuSys.ValNull(False))
    End Sub

    <Fact>
    Public Sub LrTextNumeric_ChuoiRongHienSoKhong()
        Assert.Equal("", New LrTextNumeric().Text)
        Dim t As New LrTextNumeric With {.LrDinhDangNhap = "######", .LrPhanCachNhom = "."}
        ' DBNull.Value.ToString() is "", so this is the empty-text case, which shows a text that
        ' CDbl reads as 0.
        t.Text = DBNull.Value.ToString()
        Assert.Equal(0, CDbl(t.Text))
        ' LrGiaTriKhong sets what an empty or Nothing text becomes: "" keeps the box empty, and
        ' "0,0" is shown just as given.
        t.LrGiaTriKhong = ""
        t.Text = ""
        Assert.Equal("", t.Text)
        t.LrGiaTriKhong = "0,0"
        t.Text = Nothing
        Assert.Equal("0,0", t.Text)
    End Sub

    ''' <summary>A print button whose prints stop at PrintParamNeeded; counts PreProcessing and PrePrintAll.</summary>
    Private Shared Function NutIn(ByRef soLanIn As Integer(), inLai As Boolean) As BtnPrint
        ' The array goes out through ByRef before the handlers are added, and the lambdas capture
        ' it. Slot 0 counts PreProcessing and slot 1 counts PrePrintAll.
        Dim dem = {0, 0}
        soLanIn = dem
        Dim b As New BtnPrint
        AddHandler b.PreProcessing, Sub() dem(0) += 1
        AddHandler b.DefaultObjectNeeded, Sub(s As Object, ByRef e As DefaultObjectNeededEventArgs) e.ObjectList.Add(New PrintObject(1))
        ' CancelAll stops each print before any document is built, so only the counts are
        ' observed.
        AddHandler b.PrintParamNeeded, Sub(s, e) e.CancelAll = True
        AddHandler b.PrePrintAll, Sub(s, e)
                                      dem(1) += 1
                                      ' Both statements after Then belong to the single-line If.
                                      ' With inLai, a print not started from the menu is cancelled
                                      ' and replaced by a FormMau print started inside the
                                      ' handler.
                                      If inLai AndAlso e.KeuIn <> KieuIns.MnuIns Then e.Cancel = True : b.PerformPrint(KieuIns.FormMau)
                                  End Sub
        Return b
    End Function

    <Fact>
    Public Sub BtnPrint_MotLanBamInMotLan()
        Dim dem As Integer() = Nothing
        Dim b = NutIn(dem, False)
        b.PerformClick()
        Assert.Equal(1, dem(0))
        ' This handler prints by itself, yet the second click adds only one PreProcessing. So a
        ' click whose handler already printed does not print again.
        AddHandler b.Click, Sub() b.PerformPrint(KieuIns.FormMau)
        b.PerformClick()
        Assert.Equal(2, dem(0))
    End Sub

    <Fact>
    Public Sub BtnPrint_InTuPrePrintAll_KhongHoiLai()
        Dim dem As Integer() = Nothing
        Dim b = NutIn(dem, True)
        ' The outer print and the restarted one each raise PreProcessing, but PrePrintAll runs
        ' once, so the restart neither asks again nor loops.
        b.PerformPrint()
        Assert.Equal(2, dem(0))
        Assert.Equal(1, dem(1))
    End Sub

    <Fact>
    Public Sub BtnPrint_InMauCung_GiuKhiDongDanhSach()
        ' The initializer sets ChoPhepInMauCung before InMauCung, and reading Popup afterwards
        ' leaves InMauCung True.
        Dim b As New BtnPrint With {.ChoPhepInMauCung = True, .InMauCung = True}
        Assert.NotNull(b.Popup)
        Assert.True(b.InMauCung)
    End Sub

    <Fact>
    Public Sub StandIn_AliasSao()
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("phieukhamck")
        t.Columns.Add("id", GetType(Integer)) : t.Columns.Add("madieutri", GetType(Integer)) : t.Columns.Add("noidung")
        t.PrimaryKey = {t.Columns("id")}
        t.Rows.Add(1, 5, "a") : t.Rows.Add(2, 6, "b")
        Dim db = KetNoi(ds)
        ' b1.* expands to all three columns of phieukhamck, and the where clause keeps only the
        ' row with madieutri 5. The same text is used to write the edit back and to read it again.
        Dim sql = "Select b1.* From phieukhamck b1 Where b1.madieutri=5"
        Dim tb = db.LayBangDL(sql)
        Assert.Equal(1, tb.Rows.Count)
        Assert.Equal(3, tb.Columns.Count)
        tb.Rows(0)("noidung") = "c"
        Assert.True(db.CNDLServer(tb, sql))
        Assert.Equal("c", db.LayBangDL(sql).Rows(0)("noidung"))
        Dim msg As String = ""
        ' b2 names no table in the from clause, so the read returns Nothing and fills msg instead
        ' of throwing.
        Assert.Null(db.LayBangDL("Select b2.* From phieukhamck b1", msg))
        Assert.NotEqual("", msg)
    End Sub

    <Fact>
    Public Sub TepDuLieu_SinhMaVaMauIn()
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "framework_" & Guid.NewGuid().ToString("N") & ".xml")
        ' The shipped file is copied first, so generated codes are written only to the copy.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LrSystem30.data.xml"), tep)
        Dim db As New ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")
        Dim msg As String = ""
        ' Prefix TL plus a number formatted "00". The second call gives TL02, so the code from the
        ' first call is taken into account.
        Assert.Equal("TL01", ModConnectData.fSinhMaDb(db, "thietlaphethong", "mathietlap", "TL", "", "00", False, False, msg))
        Assert.Equal("TL02", ModConnectData.fSinhMaDb(db, "thietlaphethong", "mathietlap", "TL", "", "00", False, False, msg))
        Dim mau = db.LayBangTheoTen("prtdmmauin", msg)
        Assert.Equal(0, mau.Rows.Count)
        Assert.True(mau.Columns.Contains("docaomacdinh"))
        ' prtdmmauin has its columns but no rows, so template 1 gives Nothing and a message
        ' containing "[1]".
        Assert.Null(CommonPrint.PrintHelper.GetPrtConfigDb(db, 1, msg))
        Assert.Contains("[1]", msg)
    End Sub
End Class
