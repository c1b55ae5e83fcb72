Imports LrSystemCore
Imports Xunit

''' <summary>026: consolidating retail slips (frmTongHopBanLe), run to the SQL Server stand-in's refusal.</summary>
<Collection("Controls")>
Public Class TongHopBanLeTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    <Fact>
    Public Sub MoCuaSo_NapDanhMuc_ThongBao70000()
        ' Uses the connection set up by SuaXepPhongGiuongTests.KetNoi instead of a data file of
        ' its own.
        SuaXepPhongGiuongTests.KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New frmTongHopBanLe()
            frm.Show()
            Application.DoEvents()
            ' The message is expected to start with code 70000 and to name getdmnhanvien.
            Assert.StartsWith("70000", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("getdmnhanvien", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub LamTuoi_VaTongHop_DenThuTuc()
        SuaXepPhongGiuongTests.KetNoi()
        Using frm As New frmTongHopBanLe()
            frm.Show()
            ' An empty warehouse list with only a makk column is bound, so the refresh runs with
            ' no warehouse rows.
            Dim kho As New DataTable()
            kho.Columns.Add("makk", GetType(Integer))
            CType(frm.Controls.Find("multikhoxuat", True)(0), MultiSelect).DataSource = kho
            CType(frm.Controls.Find("btnLamTuoiDS", True)(0), Button).PerformClick()
            ' The refresh message starts with code 71400 and names its procedure.
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetduoctonghopbanle", ModMsgBox.ThongBaoCuoi)
            ' The consolidated list's refresh sits on the other tab.
            GetType(frmTongHopBanLe).GetMethod("btnTHLamTuoi_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
            Assert.Contains("spgetdsphieubanleth", ModMsgBox.ThongBaoCuoi)
            ' Two slips, one ticked: the consolidation reads the ticked slip's lines.
            Dim ds As New DataTable()
            ds.Columns.Add("chon", GetType(Boolean)) : ds.Columns.Add("mabanle", GetType(Integer))
            ' Slip 11 is ticked and slip 12 is not. The '11' in the message shows that only the
            ' ticked slip is passed on.
            ds.Rows.Add(True, 11) : ds.Rows.Add(False, 12)
            ' The slip list is swapped in through the non-public field dtDSPhieu_, replacing
            ' whatever the refresh loaded.
            GetType(frmTongHopBanLe).GetField("dtDSPhieu_", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, ds)
            ModMsgBox.ThongBaoCuoi = ""
            GetType(frmTongHopBanLe).GetMethod("btnTongHop_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
            Assert.Contains("spgetduocbanlect", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("'11'", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class
