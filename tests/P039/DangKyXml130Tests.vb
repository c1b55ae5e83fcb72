Imports CommonComponents
Imports LrSystemCore
Imports Xunit

''' <summary>039 XmlDataHelper.VerifyRegistration (XML 130 registration) against the SQL Server stand-in and the
''' registration service stand-in (stubs/DangKyXml130, at the URL of 039's setting).</summary>
<Collection("Controls")>
Public Class DangKyXml130Tests

    ''' <summary>
    ''' Runs once per class: it starts the registration listener on local port 8766 and makes sure
    ''' T39DK is in its registered list, adding it only when absent so a repeated start never
    ''' duplicates it; the lock is taken on DaNhan.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
        DangKyXml130Service.Start("http://localhost:8766/")
        SyncLock DangKyXml130Service.DaNhan
            If Not DangKyXml130Service.DaDangKy.Contains("T39DK") Then DangKyXml130Service.DaDangKy.Add("T39DK")
        End SyncLock
    End Sub

    ''' <summary>A data file with table dangkyxml130 (and the rows given), the facility code set.</summary>
    Private Shared Function KetNoi(maCs As String, ParamArray dongs As Object()()) As DataTable
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("dangkyxml130")
        t.Columns.Add("id", GetType(Integer)) : t.Columns.Add("macskcb") : t.Columns.Add("thongtin")
        t.Columns.Add("ngaycheck", GetType(Date)) : t.Columns.Add("verifycode")
        t.PrimaryKey = {t.Columns("id")}
        ' Each rows entry supplies one row's values in column order id, macskcb, thongtin,
        ' ngaycheck, verifycode; with no entries the table stays empty.
        For Each d In dongs
            t.Rows.Add(d)
        Next
        ' Opening the new set replaces the working data, so each call starts from exactly the rows
        ' passed.
        StandIn.MoDuLieu(ds, "p039")
        ' The facility code the check runs for.
        ModThietLap.sMaCoSoKCB = maCs
        Return t
    End Function

    ''' <summary>
    ''' Swaps Console.Out for a StringWriter so the messages VerifyRegistration writes come back in
    ''' console; Finally restores the old writer and reads the text even if the call throws.
    ''' verifycode is passed by reference, so the caller sees the code the check produced.
    ''' </summary>
    Private Shared Function Chay(ByRef verifycode As String, ByRef console As String) As Boolean
        Dim cu = System.Console.Out
        Using sw As New IO.StringWriter()
            System.Console.SetOut(sw)
            Try
                Return XmlData.XmlDataHelper.VerifyRegistration(False, True, verifycode)
            Finally
                System.Console.SetOut(cu)
                console = sw.ToString()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Sets the registration service URL in the XmlData assembly's settings through reflection: the
    ''' settings class is reached by type name, and the value is written through its Default
    ''' instance and string-keyed Item indexer, so a test can point at the listener on 8766 or at
    ''' port 1, where nothing answers.
    ''' </summary>
    Private Shared Sub DatUrl(url As String)
        Dim t = GetType(XmlData.XmlDataHelper).Assembly.GetType("XmlData.My.MySettings")
        Dim s = t.GetProperty("Default").GetValue(Nothing)
        t.GetProperty("Item", {GetType(String)}).SetValue(s, url, {"XmlData_SrvDangKyKCB_SRVDangKy"})
    End Sub

    <Fact>
    Public Sub RegisteredFacility_FetchesRegistrationOnline_StoresItEncrypted_AndPasses()
        KetNoi("T39DK")
        DatUrl("http://localhost:8766/SRVDangKy.asmx")
        Dim code = "", con = ""
        Assert.True(Chay(code, con), con)
        ' The returned code is CreatePassword of today's date, formatted dd/MM/yyyy, with the
        ' facility code.
        Assert.Equal(PasswordHelper.CreatePassword(Date.Now.ToString("dd/MM/yyyy"), "T39DK"), code)
        Assert.Contains(DangKyXml130Service.DaNhan, Function(s) s.Contains("macskcb = 'T39DK'"))
        Dim r = ModConnectData.duLieuLamViec_.LayBangTheoTen("dangkyxml130", "").Rows(0)
        Assert.Equal("T39DK", r("macskcb"))
        ' The stored thongtin is ciphertext: the plain code is absent, but decrypting with key
        ' XML130 gives JSON carrying the facility's macskcb.
        Assert.DoesNotContain("T39DK", r("thongtin").ToString())
        Assert.Contains("""macskcb"":""T39DK""", StringCipher.Decrypt(r("thongtin").ToString(), "XML130"))
        ' The stored row now passes without asking the service again.
        Dim truoc = DangKyXml130Service.DaNhan.Count
        Assert.True(Chay(code, con), con)
        ' The count is unchanged, so the second run made no request.
        Assert.Equal(truoc, DangKyXml130Service.DaNhan.Count)
    End Sub

    <Fact>
    Public Sub UnregisteredFacility_Fails()
        KetNoi("T39KHONG")
        DatUrl("http://localhost:8766/SRVDangKy.asmx")
        ' code starts as x; a failed check leaves it empty.
        Dim code = "x", con = ""
        Assert.False(Chay(code, con))
        Assert.Contains("Đơn vị chưa được đăng kí sử dụng XML 130.", con)
        Assert.Equal("", code)
    End Sub

    <Fact>
    Public Sub StaleCheck_ServiceUnreachable_FailsOnVerifyCode()
        Dim ngay = Date.Now.AddDays(-3)
        ' The row is dated three days back and its verifycode is made from that date; at port 1
        ' the service can't be reached to refresh it, and both messages appear in the console
        ' text.
        KetNoi("T39CU", New Object() {1, "T39CU", StringCipher.Encrypt("{""id"":1,""macskcb"":""T39CU""}", "XML130"), ngay,
                                      PasswordHelper.CreatePassword(ngay.ToString("dd/MM/yyyy"), "T39CU")})
        DatUrl("http://localhost:1/SRVDangKy.asmx")
        Dim code = "", con = ""
        Assert.False(Chay(code, con))
        Assert.Contains("Không kết nối được cổng đăng kí XML 130.", con)
        Assert.Contains("verifycode không hợp lệ.", con)
    End Sub

    <Fact>
    Public Sub TodaysRow_Passes_OtherFacilityOrBadText_Fail()
        Dim ngay = Date.Now
        Dim ma = PasswordHelper.CreatePassword(ngay.ToString("dd/MM/yyyy"), "T39HN")
        KetNoi("T39HN", New Object() {1, "T39HN", StringCipher.Encrypt("{""id"":1,""macskcb"":""T39HN""}", "XML130"), ngay, ma})
        DatUrl("http://localhost:1/SRVDangKy.asmx")
        Dim code = "", con = ""
        ' Today's row with the matching code passes without the service, and the code returned is
        ' the stored one.
        Assert.True(Chay(code, con), con)
        Assert.Equal(ma, code)
        ' Each KetNoi replaces the data: first with a thongtin that isn't valid ciphertext, then
        ' with a valid one naming another facility, and each case gives its own message.
        KetNoi("T39HN", New Object() {1, "T39HN", "khong-phai-base64", ngay, ma})
        Assert.False(Chay(code, con))
        Assert.Contains("thongtin không hợp lệ.", con)
        KetNoi("T39HN", New Object() {1, "T39HN", StringCipher.Encrypt("{""id"":1,""macskcb"":""KHAC""}", "XML130"), ngay, ma})
        Assert.False(Chay(code, con))
        Assert.Contains("macskcb của thongtin không hợp lệ.", con)
    End Sub

    <Fact>
    Public Sub ML02_IsNotChecked()
        ' No data is opened here; the check still returns True for ML02 and reports that it
        ' skipped.
        ModThietLap.sMaCoSoKCB = "ML02"
        Dim code = "", con = ""
        Assert.True(Chay(code, con))
        Assert.Contains("Bỏ qua kiểm tra", con)
    End Sub
End Class
