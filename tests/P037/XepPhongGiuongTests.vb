Imports LrSystemCore
Imports Xunit

''' <summary>037: assigning ward/room/bed (frmXepPhongGiuong), run to the SQL Server stand-in's refusal.</summary>
<Collection("Controls")>
Public Class XepPhongGiuongTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    <Fact>
    Public Sub MoCuaSo_NapXepPhongGiuong_DenThuTuc()
        SuaXepPhongGiuongTests.KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        ModSystem.sMakcbLink = "2400000001"
        Dim frm As New frmXepPhongGiuong(0, "2400000001", 0, 0, 0)
        Try
            frm.Show()
        Catch ex As Exception
        End Try
        ModSystem.sMakcbLink = ""
        Assert.Equal("52011", ModMsgBox.ThongBaoCuoi)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub TinhGiuongTuDong_MoManHinhCua009()
        SuaXepPhongGiuongTests.KetNoi()
        Dim w As New WTinhGiuongTuDong("2400000001")
        Using f = w.TaoForm()
            Assert.IsType(Of frmTinhGiuongTuDong)(f)
        End Using
    End Sub

    <Fact>
    Public Sub SoLaMa_DoiSoSangChuLaMa()
        Assert.Equal({"I", "IV", "IX", "XIV", "XL", "MCMXC"}, {1, 4, 9, 14, 40, 1990}.Select(Function(n) ModChung.SoLaMa(n)).ToArray())
    End Sub
End Class
