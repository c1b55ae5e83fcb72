Imports System.IO
Imports LrSystemCore
Imports Xunit

''' <summary>
''' The procedures worklist (023) against the SQL Server stand-in: the screens open and load to the procedure the
''' stand-in refuses by name; the surgery record steps (complete, return the patient) and the money check run to
''' their result or to that boundary. frmMayPTTT and frmKenhMay load with multi-statement T-SQL batches, which only a
''' real SQL Server answers.
''' </summary>
Public Class ThuThuatLamTests
    Implements IDisposable

    Private Const Provider As String = "SqlServerStandIn.StandInFactory, SqlServerStandIn"
    Private ReadOnly dbCu As ConnectData = ModConnectData.duLieuLamViec_
    Private ReadOnly tep As String = Path.Combine(Path.GetTempPath(), "p023_" & Guid.NewGuid().ToString("N") & ".xml")

    Public Sub New()
        Dim ds As New DataSet("StandIn")
        Dim pt = ds.Tables.Add("phauthuat")
        For Each c In {"makcb", "maphauthuat"}
            pt.Columns.Add(c, GetType(String))
        Next
        For Each c In {"hoantatmo", "datra", "duyetmo"}
            pt.Columns.Add(c, GetType(Boolean))
        Next
        pt.PrimaryKey = {pt.Columns("maphauthuat")}
        pt.Rows.Add("BN1", "1", False, False, False)
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ModConnectData.duLieuLamViec_ = New ConnectData(Provider, "Data Source=" & tep, "standin")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ModConnectData.duLieuLamViec_ = dbCu
        If File.Exists(tep) Then File.Delete(tep)
    End Sub

    <Fact>
    Public Sub ThuThuatLam_MoVaNapPhongLam_DenThuTucBiTuChoi()
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New frmThuThuatLam()
            frm.Show()
            Application.DoEvents()
            Assert.True(frm.Visible, "frmThuThuatLam")
            Assert.Contains("spgetphonglamthuthuat", ModMsgBox.ThongBaoCuoi)
        End Using
        ' The diagram editor embeds MSPaint.exe through user32 (Windows only): here its load stops there, as the code lets it.
        Using frm As New frmQuanLyAnhLuocDo()
            frm.Show()
            Application.DoEvents()
            Assert.False(frm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub HoanTatMo_TraBenhNhan_VaHuy_GhiVaoBangPhauThuat()
        Dim doc = Function(cot As String) ModConnectData.duLieuLamViec_.LayBangTheoTen("phauthuat", "", "maphauthuat = '1'").Rows(0)(cot).ToString
        Assert.True(LrHelperCore.ModPTHel.PTHoanTatMo("BN1", 1, "A", "PT-1", "", False))
        Assert.Equal("True", doc("hoantatmo"))
        Assert.True(LrHelperCore.ModPTHel.PTTraBN("BN1", 1, "A", "", False))
        Assert.Equal("True", doc("datra"))
        ' A returned patient's surgery can no longer be completed or undone ("100").
        Assert.False(LrHelperCore.ModPTHel.PTTrangThai("BN1", "1", "100"))
        Assert.True(LrHelperCore.ModPTHel.PTHuyTraBN("BN1", 1, "A", "", False))
        Assert.True(LrHelperCore.ModPTHel.PTHuyHoanTatMo("BN1", 1, "A", "PT-1", "", False))
        Assert.Equal("False", doc("hoantatmo"))
        Assert.True(LrHelperCore.ModPTHel.PTTrangThai("BN1", "1", "110"))
    End Sub

    <Fact>
    Public Sub KiemTraTienXN_DenThuTucTinhTienBiTuChoi()
        Dim sMsg As String = ""
        Assert.Equal(0, LrHelperCore.ModCLS.KiemTraTienXN("BN1", 11, sMsg))
        Assert.Contains("stored procedure", sMsg)
    End Sub

    <Fact>
    Public Sub ManHinhMauThuongQuy_KhongCoTrongChuongTrinh_KhongMo()
        Dim dlr As DialogResult = DialogResult.Cancel
        Dim w As New WPhauThuatChuyenMoChon(Now.ToString("dd/MM/yyyy HH:mm"), True, 1, 1, "", "", 0)
        Assert.Null(OpenNewFormWBase(w, "", "", True, Nothing, dlr, False))
        Assert.Equal(DialogResult.Cancel, dlr)
    End Sub
End Class
