Imports LrSystemCore
Imports Xunit

''' <summary>003: the transfusion sheet and its end-of-transfusion dialog, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TruyenMauTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>Points the working connection at a stand-in data file holding the tables given (name, columns, rows).</summary>
    Friend Shared Sub KetNoi(ParamArray bang() As DataTable)
        Dim ds As New DataSet("StandIn")
        Dim dk = ds.Tables.Add("dangky")
        dk.Columns.Add("makcb") : dk.Columns.Add("mabn") : dk.Columns.Add("hoten")
        dk.Rows.Add("BN01", "1", "Nguyễn Văn A")
        ' The ward record the header gives its department event (khoa 2 = inpatient ward, ma = madieutri).
        Dim dt = ds.Tables.Add("dieutri")
        dt.Columns.Add("makcb") : dt.Columns.Add("madieutri", GetType(Long)) : dt.Columns.Add("khoa", GetType(Integer)) : dt.Columns.Add("ma", GetType(Long))
        dt.Columns.Add("makk") : dt.Columns.Add("tenkk") : dt.Columns.Add("madieutridn", GetType(Long)) : dt.Columns.Add("manv", GetType(Integer))
        dt.Rows.Add("BN01", 10L, 2, 10L, "1", "Khoa A", DBNull.Value, 1)
        ' The print templates of the screens' print buttons (none set up).
        Dim mi = ds.Tables.Add("prtdmmauin")
        For Each c In {"keymauin", "tenmauinorg", "maloaimauin", "idmauin"} : mi.Columns.Add(c) : Next
        For Each t In bang : ds.Tables.Add(t) : Next
        StandIn.MoDuLieu(ds, "p003")
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    ''' <summary>Picks staff member manv in a staff box (its list holds that one row).</summary>
    Friend Shared Sub ChonNhanVien(txt As Control, manv As Integer)
        Dim o As LrTextBox = CType(txt, LrTextBox)
        Dim t As New DataTable
        t.Columns.Add("manv", GetType(Integer)) : t.Columns.Add("tennv") : t.Columns.Add("machuyenmon", GetType(Integer))
        t.Rows.Add(manv, "NV" & manv, 1) : t.Rows.Add(manv, "NV" & manv, 8)
        o.LrDieuKienLoc = "" : o.LrDuLieu = t
        o.LrGiaTri(False) = manv
    End Sub

    ''' <summary>Shows frm; an error its own code raises while loading (after the stand-in refused a statement) is
    ''' caught as the program's start catches it, and given back.</summary>
    Friend Shared Function Mo(frm As Form) As List(Of Exception)
        Dim loi As New List(Of Exception)
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) loi.Add(e.Exception)
        AddHandler Application.ThreadException, h
        Try
            frm.Show()
            Application.DoEvents()
        Catch ex As Exception
            loi.Add(ex)
        Finally
            RemoveHandler Application.ThreadException, h
        End Try
        Return loi
    End Function

    ''' <summary>A private field of the form.</summary>
    Friend Shared Function Truong(frm As Object, ten As String) As Object
        Return frm.GetType().GetField(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)
    End Function

    ''' <summary>A control of the form by its field name (also those kept in popup panels).</summary>
    Friend Shared Function DieuKhien(frm As Object, ten As String) As Control
        Return CType(frm.GetType().GetProperty(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(frm), Control)
    End Function

    Friend Shared Sub DatTruong(frm As Object, ten As String, giaTri As Object)
        frm.GetType().GetField(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, giaTri)
    End Sub

    Friend Shared Function Nut(frm As Form, ten As String) As Button
        Return CType(frm.Controls.Find(ten, True)(0), Button)
    End Function

    ''' <summary>The unit row the end dialog edits (one blood unit of request 5).</summary>
    Private Shared Function DonViMau(Optional daKy As String = "") As DataRow
        Dim t As New DataTable("thongtinchomau")
        For Each c In {"sophieu", "loaichepham", "tennguoicho", "nhanxet", "daky"} : t.Columns.Add(c) : Next
        For Each c In {"madutru", "iddonvimau", "mabskt", "maddkt"} : t.Columns.Add(c, GetType(Integer)) : Next
        For Each c In {"soluongyc", "soluongtt"} : t.Columns.Add(c, GetType(Decimal)) : Next
        For Each c In {"handung", "ngaykt"} : t.Columns.Add(c, GetType(Date)) : Next
        Dim r = t.Rows.Add("P1", "Hồng cầu", "Người cho", "", daKy, 5, 7, DBNull.Value, DBNull.Value, 0D, 0D, Date.Today.AddDays(10), DBNull.Value)
        Return r
    End Function

    <Fact>
    Public Sub MoPhieu_NapTheoDoi_DenChoMayChuTuChoiThuTuc()
        KetNoi()
        Using frm As New frmPhieuTheoDoiTM("BN01")
            Assert.Empty(Mo(frm))
            Assert.StartsWith("52540", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetquarimextruyenmau", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub KetThucTM_KhongCoBanGhi_52547()
        KetNoi()
        Using frm As New frmKetThucTM(Nothing, Date.Now)
            frm.Show()
            Nut(frm, "btnLuu").PerformClick()
            Assert.StartsWith("52547", ModMsgBox.ThongBaoCuoi)
            ModMsgBox.ThongBaoCuoi = ""
            Nut(frm, "btnXoa").PerformClick()
            Assert.StartsWith("52547", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub KetThucTM_Luu_KiemTraNhapVaKySo_RoiDenThuTuc()
        Dim r = DonViMau()
        KetNoi(r.Table.Copy())
        Using frm As New frmKetThucTM(r, Date.Now.AddHours(-2))
            frm.Show()
            Application.DoEvents()
            Dim bs = frm.Controls.Find("txtMaBSKT", True)(0), dd = frm.Controls.Find("txtMaDDKT", True)(0)
            ' No doctor chosen: 51004 names the doctor's field.
            bs.Tag = DBNull.Value
            Nut(frm, "btnLuu").PerformClick()
            Assert.StartsWith("51004", ModMsgBox.ThongBaoCuoi)
            ChonNhanVien(bs, 1) : ChonNhanVien(dd, 2)
            ' Quantities still 0: 51004.
            ModMsgBox.ThongBaoCuoi = ""
            Nut(frm, "btnLuu").PerformClick()
            Assert.StartsWith("51004", ModMsgBox.ThongBaoCuoi)
            Assert.DoesNotContain("Bác sỹ", ModMsgBox.ThongBaoCuoi)
            ' A box the user empties (select all, delete) counts as not entered (51004), as a 0 does.
            For Each ten In {"txtSoLuongYC", "txtSoLuongTT"}
                Dim sl = CType(frm.Controls.Find(ten, True)(0), TextBox)
                sl.SelectAll() : sl.SelectedText = ""
                ModMsgBox.ThongBaoCuoi = ""
                Nut(frm, "btnLuu").PerformClick()
                Assert.StartsWith("51004", ModMsgBox.ThongBaoCuoi)
                sl.Text = "250"
            Next
            frm.Controls.Find("txtSoLuongYC", True)(0).Text = "250"
            frm.Controls.Find("txtSoLuongTT", True)(0).Text = "250"
            ' An end before the start of the transfusion: 53097.
            CObj(frm.Controls.Find("txtNgayKT", True)(0)).Value = Date.Now.AddHours(-3)
            Nut(frm, "btnLuu").PerformClick()
            Assert.StartsWith("53097", ModMsgBox.ThongBaoCuoi)
            CObj(frm.Controls.Find("txtNgayKT", True)(0)).Value = Date.Now.AddMinutes(-1)
            ' The unit unsigned: the save reaches the database and the stand-in refuses the procedure (52548).
            Nut(frm, "btnLuu").PerformClick()
            Assert.StartsWith("52548", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spupdketthugalbemexmau", ModMsgBox.ThongBaoCuoi)
            Assert.True(IsDBNull(r("ngaykt")))
        End Using
    End Sub

    ''' <summary>Clearing the end of an unsigned unit goes to the database; the stand-in refuses the procedure (52548), the row stays.</summary>
    <Fact>
    Public Sub KetThucTM_Xoa_DenChoMayChuTuChoiThuTuc()
        Dim r = DonViMau()
        r("ngaykt") = Date.Now
        KetNoi(r.Table.Copy())
        Using frm As New frmKetThucTM(r, Date.Now.AddHours(-2))
            Assert.Empty(Mo(frm))
            Nut(frm, "btnXoa").PerformClick()
            Assert.StartsWith("52548", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spupdketthugalbemexmau", ModMsgBox.ThongBaoCuoi)
            Assert.False(IsDBNull(r("ngaykt")))
        End Using
    End Sub

    <Fact>
    Public Sub KetThucTM_DaKySo_KhongLuuKhongXoa()
        Dim r = DonViMau("<ky/>")
        KetNoi(r.Table.Copy())
        Using frm As New frmKetThucTM(r, Date.Now.AddHours(-2))
            frm.Show()
            Application.DoEvents()
            Nut(frm, "btnXoa").PerformClick()
            Assert.Equal("Đã ký số không thể xóa!", ModMsgBox.ThongBaoCuoi)
            ChonNhanVien(frm.Controls.Find("txtMaBSKT", True)(0), 1)
            ChonNhanVien(frm.Controls.Find("txtMaDDKT", True)(0), 2)
            frm.Controls.Find("txtSoLuongYC", True)(0).Text = "1"
            frm.Controls.Find("txtSoLuongTT", True)(0).Text = "1"
            Nut(frm, "btnLuu").PerformClick()
            Assert.Equal("Đã ký số không thể thao tác!", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class
