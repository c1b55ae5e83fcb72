Imports Xunit

''' <summary>The program's side of the billing library's host contract (LrHelperCore.ThanhToanHisSupport).</summary>
Public Class ThanhToanHisSupportTests

    <Fact>
    Public Sub LayThietLap_TuModThietLapRoiBangThietLapHeThong()
        ' The data file holds the table schema and one setting row. mathietlap is the primary key,
        ' so rows can be found by code.
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("thietlaphethong")
        t.Columns.Add("mathietlap", GetType(String))
        t.Columns.Add("giatri", GetType(String))
        t.PrimaryKey = {t.Columns("mathietlap")}
        t.Rows.Add("iKieuSinhSoHoaDon", "2")
        ' A random temp file name keeps runs from sharing data.
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "thietlap_" & Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ' The connection is given a provider type name and a connection string pointing at the XML
        ' file written above.
        Dim his As New LrHelperCore.ThanhToanHisSupport With {
            .DB = New LrSystemCore.ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")}
        ' A code that ModThietLap holds (sMaCoSoKCB) returns that field's value. A code only in
        ' the table (iKieuSinhSoHoaDon) returns the table value. A code in neither returns
        ' Nothing.
        Assert.Equal(LrSystemCore.ModThietLap.sMaCoSoKCB, his.LayThietLap("sMaCoSoKCB"))
        Assert.Equal("2", his.LayThietLap("iKieuSinhSoHoaDon"))
        Assert.Null(his.LayThietLap("khongCoThietLapNay"))
    End Sub

    <Fact>
    Public Sub TuDongTaoKetThucKhamBenh_GhiDangKyRaVienKhiChuaCo()
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("dangkyravien")
        t.Columns.Add("makcb", GetType(String))
        t.Columns.Add("ngayravien", GetType(Date))
        t.PrimaryKey = {t.Columns("makcb")}
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "ravien_" & Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        Dim db = New LrSystemCore.ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")
        Dim msg = ""
        ' The table has no row for BN1, so the call is expected to insert one with the given
        ' discharge time. Reading the table back through db shows the row was written.
        Assert.True(New LrHelperCore.ThanhToanHisSupport().TuDongTaoKetThucKhamBenhDb(db, "BN1", #2024-05-01 10:00#, msg))
        Dim tb = db.LayBangTheoTen("dangkyravien", msg, "makcb = 'BN1'")
        Assert.Equal(1, tb.Rows.Count)
        Assert.Equal(#2024-05-01 10:00#, CDate(tb.Rows(0)("ngayravien")))
    End Sub

End Class
