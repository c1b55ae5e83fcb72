Imports Xunit
Imports LrSystem30

Public Class StartTests
    <Fact>
    Public Sub KhoiDong_ReadsTheSettingsFileAndTheSettingsTable()
        Assert.Equal("", ModKhoiDong.KhoiDong())
        Assert.NotNull(LrSystemCore.ModConnectData.duLieuLamViec_)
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
End Class
