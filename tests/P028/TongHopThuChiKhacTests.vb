Imports LrSystemCore
Imports Xunit

''' <summary>028: the other receipts/payments summary, run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TongHopThuChiKhacTests

    ''' <summary>
    ''' Runs once, before the first test of the class; every test here reads the last message text
    ''' from ModMsgBox.ThongBaoCuoi instead of answering a dialog.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Builds five empty tables from "table:col,col" specs and hands the DataSet to
    ''' StandIn.MoDuLieu under the key "p028". A column whose name starts with "ma" is Integer and
    ''' any other is String, so "dmhinhthuctt:mahinhthuctt,tenhinhthuctt" gives an Integer key
    ''' mahinhthuctt and a String tenhinhthuctt. In khoacatckhac, ngay also becomes a String.
    ''' </summary>
    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        For Each bang In {"dmlydotckhac:malydotckhac,tenlydotckhac,maloaitckhac", "dmhinhthuctt:mahinhthuctt,tenhinhthuctt",
                          "dmnhanvien:manv,tennv", "dmquyentc:maquyentc,tenquyen,kyhieu,maloaitc,maloaitckhac", "khoacatckhac:makhoaca,manv,ngay,ghichu"}
            Dim t = ds.Tables.Add(bang.Split(":"c)(0))
            For Each cot In bang.Split(":"c)(1).Split(","c)
                t.Columns.Add(cot, If(cot.StartsWith("ma"), GetType(Integer), GetType(String)))
            Next
            ' Only the first column becomes the key, even in dmquyentc where several columns start
            ' with "ma".
            t.PrimaryKey = {t.Columns(0)}
        Next
        StandIn.MoDuLieu(ds, "p028")
    End Sub

    <Fact>
    Public Sub TongHop_MoCuaSo_NapDenChoMayChuTuChoiThuTuc_VaDongDuoc()
        KetNoi()
        ' Cleared before Show, so a message left by an earlier test cannot satisfy the Contains
        ' below.
        ModMsgBox.ThongBaoCuoi = ""
        Dim frm As New TongHopThuChiKhac.frmTongHopThuChiKhac()
        frm.Show()
        ' Pumps the messages queued while the form was shown, so work posted during loading has
        ' run before the message is checked.
        Application.DoEvents()
        Assert.Contains("stored procedure sp", ModMsgBox.ThongBaoCuoi)
        frm.Close()
        ' Close on a form shown modelessly disposes it, which is what IsDisposed confirms.
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub KhoaCa_HopThoaiLaHopThoaiKhoaCaChung()
        Using frm As New TongHopThuChiKhac.frmKhoaCaThuChiKhac()
            frm.Show()
            Application.DoEvents()
            ' No KetNoi call here: the test only checks that the control holding focus after Show
            ' implements LrHelperCore.IFrmKhoaCa.
            Assert.IsAssignableFrom(Of LrHelperCore.IFrmKhoaCa)(frm.ActiveControl)
        End Using
    End Sub

    <Fact>
    Public Sub TongHop_XoaTrongDenNgay_DienLaiNgayHienTai()
        KetNoi()
        Using frm As New TongHopThuChiKhac.frmTongHopThuChiKhac()
            frm.Show()
            Application.DoEvents()
            Dim t = frm.GetType()
            ' The designer control is reached with GetProperty, not GetField, because VB exposes
            ' WithEvents controls as properties. Date.MinValue stands for a cleared date.
            Dim den = CType(t.GetProperty("uctDenNgay", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), uc_NgayGio)
            den.Value = Date.MinValue
            ' The handler is invoked directly, with the date control as sender, because Validated
            ' is not raised on a form that never changes focus.
            t.GetMethod("uctNgay_Validated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {den, EventArgs.Empty})
            Assert.Equal(Date.Today, den.Value.Date)
        End Using
    End Sub
End Class
