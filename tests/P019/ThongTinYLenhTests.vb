Imports LrSystemCore
Imports Xunit

''' <summary>019: the orders/charges browser (frmThongTinYLenh), run to the SQL Server stand-in's refusal.</summary>
<Collection("Controls")>
Public Class ThongTinYLenhTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    <Fact>
    Public Sub MoCuaSo_NapYLenh_DenThuTuc()
        SuaXepPhongGiuongTests.KetNoi({"dangky", "makcb", "mabn", "hoten"})
        Dim tb = ModConnectData.duLieuLamViec_.LayBangTheoTen("dangky", "", "")
        tb.Rows.Add("2400000001", "1", "Nguyễn Văn A")
        ModConnectData.duLieuLamViec_.CNDatatable(tb, "dangky")
        ' The billing library's patient totals (LayTienBN) stop at the stand-in's refusal of the status procedure and
        ' give it back in msg; the screen shows it (52219) and goes on to its orders, which stop at spgetthongtinylenh.
        Dim msg As String = ""
        Assert.Null(LrHelperCore.ClsThanhToan.LayTienBN("2400000001", LrHelperCore.LayTienBNOptions.ChiTheoMaKCB_TinhLaiTien, msg))
        Assert.Contains("spgettrangthaibn", msg)
        Using frm As New frmThongTinYLenh("2400000001", 0, 0, False)
            frm.Show()
            Application.DoEvents()
        End Using
        Assert.Contains("spgetthongtinylenh", ModMsgBox.ThongBaoCuoi)
    End Sub
End Class
