Imports Xunit
Imports LrSystem30

Public Class StartTests
    <Fact>
    Public Sub KhoiDong_ReadsTheSettingsFileAndTheSettingsTable()
        ' KhoiDong returns an empty string when it succeeds with the ini file next to the test
        ' binaries, and it leaves the working database set.
        Assert.Equal("", ModKhoiDong.KhoiDong(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LrSystem30.ini")))
        Assert.NotNull(LrSystemCore.ModConnectData.duLieuLamViec_)
    End Sub

    <Fact>
    Public Sub CapNhatCauTrucCacPhan_BuocCuaCreateSchemaDenStandIn()
        ' Each run starts from a new, empty data file, so no step finds tables left by another
        ' test.
        StandIn.MoDuLieu(New DataSet("StandIn"), "start")
        ' The result is one text that gathers every failed step as "name: message". The asserts
        ' only check that these four steps are among them.
        Dim loi = ModKhoiDong.CapNhatCauTrucCacPhan()
        Assert.Contains("Schema_a_thanhtoanrv_add_daky_6_3_0_0: SQL Server stand-in can't run this statement", loi)
        Assert.Contains("Store_spchkkysotheodoicns: SQL Server stand-in can't run this statement", loi)
        Assert.Contains("Schema01_dangkygoi: SQL Server stand-in can't run this statement", loi)
        Assert.Contains("Store_spgettltylethuocvtkhacdm_6_3_0_0: SQL Server stand-in can't run this statement", loi)
    End Sub

    <Fact>
    Public Sub CapNhatCauTruc_BuocNemLoiVaKichBanRongKhongDungLanChay()
        StandIn.MoDuLieu(New DataSet("StandIn"), "start")
        Dim loi As String = ""
        ' The error text comes back through loi, which starts empty so that only this run's
        ' failures are counted.
        LrSystemCore.ModChung.CapNhatCauTruc(New BuocCauTrucMau(), loi)
        Dim dong = loi.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' There are exactly two lines because Store_KichBanRong, whose script has no statement,
        ' adds no error.
        Assert.Equal(2, dong.Length)
        ' A missing-resource exception is reported as the step name followed by the exception
        ' message.
        Assert.Equal("Schema_ThieuTaiNguyen: ResTan", dong(0))
        ' Trg_Sau still runs after Schema_ThieuTaiNguyen threw, so one failed step does not end
        ' the run. The assert expects the lines in this order.
        Assert.StartsWith("Trg_Sau: SQL Server stand-in can't run this statement", dong(1))
    End Sub

    <Fact>
    Public Sub TheTestRunShowsNoDialog()
        ' KhongHienHopThoai must be True for the test run.
        Assert.True(LrSystemCore.ModMsgBox.KhongHienHopThoai)
    End Sub

    <Fact>
    Public Sub frmMainNew_ListsTheScreensOfTheBuild()
        Using frm As New frmMainNew()
            frm.Show()
            ' DoEvents lets the form's pending messages run before the list is counted.
            Application.DoEvents()
            Assert.Equal(frmMainNew.DanhSachManHinh.Count, frm.lstManHinh.Items.Count)
            ' An unknown screen name gives Nothing instead of throwing.
            Assert.Null(frmMainNew.MoManHinh("KhongCoManHinhNay"))
        End Using
    End Sub
    <Fact>
    Public Sub EveryListedScreenIsCreatedByTheProgram()
        ' KhoiDong runs first so the working database is set before any screen is created.
        ModKhoiDong.KhoiDong(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LrSystem30.ini"))
        Dim loi As New List(Of String)
        For Each manHinh In ModManHinh.CacManHinh()
            Try
                ' Each factory must build a form of exactly its key type, and the form is disposed
                ' after the check.
                Using frm As Form = manHinh.Value.Invoke()
                    Assert.IsType(manHinh.Key, frm)
                End Using
            Catch ex As Exception
                ' Failures are collected instead of ending the loop, so one run reports every
                ' screen that fails, along with its full exception text.
                loi.Add(manHinh.Key.Name & ": " & ex.ToString())
            End Try
        Next
        Assert.True(loi.Count = 0, String.Join(Environment.NewLine, loi))
    End Sub
End Class

''' <summary>A structure class whose steps fail in each way ModChung.CapNhatCauTruc must take in its stride.</summary>
Public Class BuocCauTrucMau
    Public Function Schema_ThieuTaiNguyen() As String
        ' This step throws while its script is being fetched, so the caller must catch the
        ' exception and report the step by name.
        Throw New Resources.MissingManifestResourceException("ResTan")
    End Function
    Public Function Store_KichBanRong() As String
        ' This SQL entry has no statement text, and it must add no line to the error output.
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject({New LrSystemCore.SQL("a", 1)})
    End Function
    Public Function Trg_Sau() As String
        ' This statement fails when run against the working database, and it produces the second
        ' error line.
        Return LrSystemCore.ModSolvoNix.JsonSerializeObject({New LrSystemCore.SQL("b", 1, "DROP TABLE khongco")})
    End Function
End Class
