Imports System.IO
Imports LrSystemCore
Imports Xunit

''' <summary>The data layer's rules, run against the SQL Server stand-in (stubs/SqlServerStandIn).</summary>
Public Class DataLayerTests
    ''' <summary>
    ''' Assembly-qualified type name of the provider factory handed to ConnectData.
    ''' </summary>
    Private Const Provider As String = "SqlServerStandIn.StandInFactory, SqlServerStandIn"

    ''' <summary>A data file holding dmtest (id key, ten, ghichu) with rows 1..3, and the code table SinhMaTM.</summary>
    Private Shared Function TaoDuLieu() As String
        ' Writes the data set with its schema to a temp XML file with a unique name per call. The
        ' file serves as the database for one test, so tests share no data.
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("dmtest")
        t.Columns.Add("id", GetType(Integer))
        t.Columns.Add("ten", GetType(String))
        t.Columns.Add("ghichu", GetType(String))
        t.PrimaryKey = {t.Columns("id")}
        For i = 1 To 3
            t.Rows.Add(i, "ten" & i, "g" & i)
        Next
        Dim s = ds.Tables.Add("SinhMaTM")
        For Each c In {"TableName", "ColumnName", "wh"}
            s.Columns.Add(c, GetType(String))
        Next
        s.Columns.Add("value", GetType(Long))
        ' SinhMaTM rows are keyed on table, column and wh together.
        s.PrimaryKey = {s.Columns("TableName"), s.Columns("ColumnName"), s.Columns("wh")}
        Dim tep = Path.Combine(Path.GetTempPath(), "standin_" & Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        Return tep
    End Function

    Private Shared Function KetNoi(tep As String) As ConnectData
        Return New ConnectData(Provider, "Data Source=" & tep, "standin")
    End Function

    ''' <summary>
    ''' Reads the file back without ConnectData, to check what was actually persisted.
    ''' </summary>
    Private Shared Function DocTep(tep As String) As DataTable
        Dim ds As New DataSet()
        ds.ReadXml(tep, XmlReadMode.ReadSchema)
        Return ds.Tables("dmtest")
    End Function

    <Fact>
    Public Sub ThamSoDenLenhVoiKieuCuaNo_VaThuTucBiTuChoiCoTen()
        Dim db = KetNoi(TaoDuLieu())
        Dim msg = ""
        ' Parameters are passed as triples of name, SqlDbType and value. The call fails, and the
        ' message must name the procedure and each parameter with its .NET type and value.
        Dim ok = db.StoredExec("spthu", msg, "makcb", SqlDbType.NVarChar, "A1", "so", SqlDbType.Int, 5, "ngay", SqlDbType.DateTime, New Date(2024, 1, 2), "co", SqlDbType.Bit, DBNull.Value)
        Assert.False(ok)
        Assert.Contains("stored procedure spthu", msg)
        Assert.Contains("@makcb (String) = 'A1'", msg)
        Assert.Contains("@so (Int32) = 5", msg)
        Assert.Contains("@ngay (DateTime)", msg)
        ' A DBNull value is shown as NULL in the message.
        Assert.Contains("@co (Boolean) = NULL", msg)
    End Sub

    <Fact>
    Public Sub LoiMayChuThanhThongBaoCuaNguoiGoi()
        Dim db = KetNoi(TaoDuLieu())
        Dim msg = ""
        ' Each failing call returns Nothing or False and puts a message naming the object it used
        ' into msg.
        Assert.Null(db.StoredToDatatable("spgetdm", msg))
        Assert.Contains("spgetdm", msg)
        msg = ""
        Assert.Null(db.StoredExecReturn("spchk", msg, {"thongbao1", "8"}, New Object() {"thongbao1", SqlDbType.Int, 0}))
        Assert.Contains("spchk", msg)
        msg = ""
        Assert.Null(db.LayBangDL("Select * From khongco", msg))
        Assert.Contains("khongco", msg)
        Assert.Null(db.StoredCNDatarowWithOut(DocTep(TaoDuLieu()).Rows(0), "spins", {"thongbao1", "8"}, msg))
        Assert.Contains("spins", msg)
        ' The same ConnectData is also reachable through IDatabaseAccess, with the same failure
        ' reporting.
        Dim ia As CommonComponents.IDatabaseAccess = db
        Assert.False(ia.ExecuteProc("spx", msg))
        Assert.Contains("spx", msg)
    End Sub

    <Fact>
    Public Sub CNDLServerGhiDongThemSuaXoa()
        Dim tep = TaoDuLieu()
        Dim db = KetNoi(tep)
        Dim msg = ""
        Dim dt = db.LayBangTheoTen("dmtest", msg, "id > 0", False, True, "", "id")
        Assert.Equal("", msg)
        Assert.Equal(3, dt.Rows.Count)
        dt.Rows(0)("ten") = "sua"
        dt.Rows(1).Delete()
        dt.Rows.Add(4, "moi")
        ' CNDLServer writes updates, deletes and inserts in one call. On success the rows are
        ' accepted, so row 0 is Unchanged again.
        Assert.True(db.CNDLServer(dt, "Select * From dmtest", msg), msg)
        Assert.Equal(DataRowState.Unchanged, dt.Rows(0).RowState)
        Dim luu = DocTep(tep)
        ' The file holds the edited row 1, the untouched row 3 and the new row 4; row 2 is gone.
        Assert.Equal({"1:sua", "3:ten3", "4:moi"}, luu.Rows.Cast(Of DataRow).Select(Function(r) r("id") & ":" & r("ten")).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub CNDatatableChiGhiCacCotBangCo()
        Dim tep = TaoDuLieu()
        Dim db = KetNoi(tep)
        Dim msg = ""
        ' Only id and ten are loaded, so ghichu must keep its stored value after the write.
        Dim dt = db.LayBangTheoTen("dmtest", msg, "id = 1", False, True, "id, ten", "")
        dt.Columns.Add("tinh", GetType(String))
        dt.Rows(0)("ten") = "sua"
        ' A column that does not exist in dmtest is not written.
        dt.Rows(0)("tinh") = "khong ghi"
        Assert.True(db.CNDatatable(dt, "dmtest", msg, True), msg)
        Dim r = DocTep(tep).Rows.Find(1)
        Assert.Equal({"sua", "g1"}, {r("ten"), r("ghichu")})
    End Sub

    <Fact>
    Public Sub GhiLoiThiKhongGhiGiDaLam()
        Dim tep = TaoDuLieu()
        Dim db = KetNoi(tep)
        Dim msg = ""
        Dim dt = db.LayBangTheoTen("dmtest", msg)
        dt.Rows(0)("ten") = "sua"
        ' Id 2 already exists, so the write fails on the key.
        dt.Rows.Add(2, "trung")
        Assert.False(db.CNDatatable(dt, "dmtest", msg))
        Assert.NotEqual("", msg)
        ' After the failure the row keeps its Modified state. The file and a fresh query still
        ' show ten1, so the earlier update was not kept either.
        Assert.Equal(DataRowState.Modified, dt.Rows(0).RowState)
        Assert.Equal("ten1", DocTep(tep).Rows.Find(1)("ten"))
        Assert.Equal("ten1", db.LayBangDL("Select ten From dmtest Where id = 1", msg).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub CNDatarowCoTraVeMaMoi()
        Dim tep = TaoDuLieu()
        Dim ds As New DataSet()
        ds.ReadXml(tep, XmlReadMode.ReadSchema)
        Dim t = ds.Tables.Add("anh")
        t.Columns.Add("id", GetType(Integer)).AutoIncrement = True
        t.Columns("id").AutoIncrementSeed = 10
        t.Columns.Add("ten", GetType(String))
        t.PrimaryKey = {t.Columns("id")}
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        Dim db = KetNoi(tep)
        Dim msg = ""
        Dim tb = db.LayBangTheoTen("anh", msg)
        Dim dr = tb.NewRow()
        dr("ten") = "a"
        tb.Rows.Add(dr)
        Dim id As Integer = -1
        ' CNDatarow hands back the new key through id. The AutoIncrement seed of 10 gives 10, and
        ' the row is then accepted.
        Assert.True(db.CNDatarow(dr, "anh", msg, "CO", id, True), msg)
        Assert.Equal(10, id)
        Assert.Equal(DataRowState.Unchanged, dr.RowState)
        ' The user trace is written the same way; a missing trace table gives False, not an error.
        Dim idLuuVet As Long
        Assert.False(db.LuuVetNguoiDungDb(DuLieuLV.ThuChi, "x", "k", idLuuVet, ""))
    End Sub

    <Fact>
    Public Sub SinhMaTiepSauSoLonNhatRoiDem()
        Dim db = KetNoi(TaoDuLieu())
        Dim msg = ""
        ' The highest existing id is 3, so the first code is 4 and the next call gives 5.
        Assert.Equal("4", ModConnectData.fSinhMaDb(db, "dmtest", "id", msgErr:=msg))
        Assert.Equal("", msg)
        Assert.Equal("5", ModConnectData.fSinhMaDb(db, "dmtest", "id", msgErr:=msg))
        ' With bonho set, the result is 4 again.
        Assert.Equal("4", ModConnectData.fSinhMaDb(db, "dmtest", "id", bonho:=True, msgErr:=msg))
        ' With prefix "ten" and format "00", the highest suffix among ten1 to ten3 is 3, giving
        ' "ten04".
        Assert.Equal("ten04", ModConnectData.fSinhMaDb(db, "dmtest", "ten", "ten", "", "00", msgErr:=msg))
        Assert.Equal("", msg)
    End Sub

    <Fact>
    Public Sub TepThietLapVaMaHoaKhuHoi()
        Dim tep = Path.Combine(Path.GetTempPath(), "ini_" & Guid.NewGuid().ToString("N") & ".ini")
        Dim du = TaoDuLieu()
        File.WriteAllText(tep, "[Establish Connection]" & vbCrLf & "Provider=" & Provider & vbCrLf & "Server=" & du & vbCrLf & "sMaCoSoKCB=31031" & vbCrLf)
        ' Saves the shared settings object, both connections and sMaCoSoKCB, so the Finally block
        ' can restore them for other tests.
        Dim cu = (mIni_, ModConnectData.duLieuLamViec_, ModConnectData.duLieuBaoCao_, ModThietLap.sMaCoSoKCB)
        Try
            ' Reads the [Establish Connection] section: Provider and Server build the working
            ' connection, and sMaCoSoKCB is copied into ModThietLap.
            ModConnectData.KhoiTaoKetNoi(tep)
            Assert.Equal("31031", ModThietLap.sMaCoSoKCB)
            Dim msg = ""
            Assert.Equal(3, ModConnectData.duLieuLamViec_.LayBangTheoTen("dmtest", msg).Rows.Count)
            mIni_.WriteString("o", "frmX") = "Giá trị"
            Assert.Equal("Giá trị", mIni_.ReadString("o", "", "frmX"))
            ' A key that is missing from the section returns the supplied default.
            Assert.Equal("md", mIni_.ReadString("khac", "md", "frmX"))
        Finally
            mIni_ = cu.Item1 : ModConnectData.duLieuLamViec_ = cu.Item2 : ModConnectData.duLieuBaoCao_ = cu.Item3 : ModThietLap.sMaCoSoKCB = cu.Item4
        End Try
        Dim ma = MaHoa("Mạch", "frmX", "{0}KEY", Nothing)
        Assert.NotEqual("Mạch", ma)
        ' Decoding with the same key arguments returns the original text.
        Assert.Equal("Mạch", GiaiMa(ma, "frmX", "{0}KEY", Nothing))
    End Sub
End Class
