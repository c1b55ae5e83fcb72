Imports Xunit
Imports LrSystem30

Public Class StartTests
    <Fact>
    Public Sub KhoiDong_ReadsTheSettingsFileAndTheSettingsTable()
        Assert.Equal("", ModKhoiDong.KhoiDong(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LrSystem30.ini")))
        Assert.NotNull(LrSystemCore.ModConnectData.duLieuLamViec_)
    End Sub

    <Fact>
    Public Sub CapNhatCauTrucCacPhan_BuocCuaCreateSchemaDenStandIn()
        StandIn.MoDuLieu(New DataSet("StandIn"), "start")
        Dim loi = ModKhoiDong.CapNhatCauTrucCacPhan()
        Assert.Contains("Schema_a_thanhtoanrv_add_daky_6_3_0_0: SQL Server stand-in can't run this statement", loi)
    End Sub

    <Fact>
    Public Sub TheTestRunShowsNoDialog()
        Assert.True(LrSystemCore.ModMsgBox.KhongHienHopThoai)
    End Sub

    <Fact>
    Public Sub frmMainNew_ListsTheScreensOfTheBuild()
        Using frm As New frmMainNew()
            frm.Show()
            Application.DoEvents()
            Assert.Equal(frmMainNew.DanhSachManHinh.Count, frm.lstManHinh.Items.Count)
            Assert.Null(frmMainNew.MoManHinh("KhongCoManHinhNay"))
        End Using
    End Sub
    <Fact>
    Public Sub EveryListedScreenIsCreatedByTheProgram()
        ModKhoiDong.KhoiDong(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LrSystem30.ini"))
        Dim loi As New List(Of String)
        For Each manHinh In ModManHinh.CacManHinh()
            Try
                Using frm As Form = manHinh.Value.Invoke()
                    Assert.IsType(manHinh.Key, frm)
                End Using
            Catch ex As Exception
                loi.Add(manHinh.Key.Name & ": " & ex.ToString())
            End Try
        Next
        Assert.True(loi.Count = 0, String.Join(Environment.NewLine, loi))
    End Sub
End Class
