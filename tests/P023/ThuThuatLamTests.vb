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
    Public Sub KenhMay_TichChonTatCaDichVu_GiuLienKetDaCo()
        ' Service 10 is already linked to channel 1 of machine M1; ticking the header box adds 11 and keeps 10.
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("dmdichvutheokenh")
        t.Columns.Add("InstrumentID", GetType(String)) : t.Columns.Add("makenh", GetType(Integer)) : t.Columns.Add("mahh", GetType(Integer))
        t.PrimaryKey = {t.Columns(0), t.Columns(1), t.Columns(2)}
        t.Rows.Add("M1", 1, 10)
        Dim db = StandIn.MoDuLieu(ds, "p023k")
        Using frm As New frmKenhMay(-1, "")
            ' Its load batch is refused by the stand-in, so Shown stops; the tables are set here instead.
            Try
                frm.Show()
            Catch ex As NullReferenceException
            End Try
            Dim tblMKD = db.LayBangDL("Select * From dmdichvutheokenh")
            tblMKD.PrimaryKey = {tblMKD.Columns("InstrumentID"), tblMKD.Columns("makenh"), tblMKD.Columns("mahh")}
            frm.GetType().GetField("tblMKD", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, tblMKD)
            Dim luoi = Function(ten As String) CType(frm.Controls.Find(ten, True)(0), DataGridView)
            Dim m As New DataTable : m.Columns.Add("InstrumentID") : m.Rows.Add("M1")
            Dim k As New DataTable : k.Columns.Add("makenh", GetType(Integer)) : k.Rows.Add(1)
            Dim d As New DataTable : d.Columns.Add("chon", GetType(Boolean)) : d.Columns.Add("mahh", GetType(Integer))
            d.Rows.Add(True, 10) : d.Rows.Add(False, 11)
            luoi("dtginstrumentid").DataSource = m : luoi("dtginstrumentid").Tag = 0
            luoi("dtgmakenh").DataSource = k : luoi("dtgmakenh").Tag = 0
            luoi("dtgmahh").DataSource = d
            Dim chk = CType(frm.Controls.Find("chkmahh", True)(0), CheckBox)
            frm.ActiveControl = chk
            chk.Checked = True
        End Using
        Dim mahh = db.LayBangDL("Select * From dmdichvutheokenh").AsEnumerable().Select(Function(r) CInt(r("mahh"))).OrderBy(Function(x) x)
        Assert.Equal({10, 11}, mahh)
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
