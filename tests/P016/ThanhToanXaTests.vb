Imports LrSystemCore
Imports Xunit

''' <summary>016 frmThanhToanXa (commune billing slips), against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ThanhToanXaTests
    ''' <summary>
    ''' Set once before any test; the tests read ModMsgBox.ThongBaoCuoi or the returned msg.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>Exposes the form's protected members.</summary>
    Private Class Form016
        Inherits ThanhToanXa.frmThanhToanXa
        ''' <summary>
        ''' Recomputes one detail row's amounts, always passing False as the second argument.
        ''' </summary>
        Public Sub TienCt(r As DataRow)
            CapNhatTienCt(r, False)
        End Sub
        ''' <summary>
        ''' The detail table is assigned before CapNhatTienPh, and the totals asserted later come
        ''' from this table's rows.
        ''' </summary>
        Public Sub TienPh(tb As DataTable)
            SrcChiTiet = tb
            CapNhatTienPh()
        End Sub
        Public Function KiemTraDong(r As DataRow, ByRef msg As String) As Boolean
            Return ValidateDataRow(r, msg)
        End Function
        Public Function NapTongHop() As Boolean
            Return ReLoad(Datas.ChiPhiTongHop)
        End Function
        ''' <summary>
        ''' Stores the stub row in the protected _rDortalorPhieu and saves it with LuuPhieu(False,
        ''' msg), returning its result and message.
        ''' </summary>
        Public Function Luu(cuong As DataRow, ByRef msg As String) As Boolean
            _rDortalorPhieu = cuong
            Return LuuPhieu(False, msg)
        End Function
        ''' <summary>
        ''' Sets the slip key; 5 matches the row that the save test seeds.
        ''' </summary>
        Public Sub SetMa(ma As Integer)
            _MaThanhToanXa = ma
        End Sub
        Public Function O(ten As String) As Control
            Return Controls.Find(ten, True)(0)
        End Function
    End Class

    Private Shared Function KetNoi() As String
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("thanhtoanxa")
        For Each c In {"mathanhtoanxa", "matuyenduoi", "manoidangky", "madoituong", "dangdieutri", "manoicapthe", "manhomthe", "mathe", "maquyenloi", "matuyendangky", "soluotbn", "nguoithanhtoan"}
            t.Columns.Add(c, GetType(Integer))
        Next
        t.Columns.Add("sophieu", GetType(String)) : t.Columns.Add("ailam", GetType(String))
        t.Columns.Add("ngay", GetType(Date)) : t.Columns.Add("ngaytt", GetType(Date))
        t.Columns.Add("datt", GetType(Boolean)) : t.Columns.Add("tongchiphi", GetType(Decimal))
        t.PrimaryKey = {t.Columns("mathanhtoanxa")}
        ' A GUID file name keeps repeated or concurrent runs from sharing a file.
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), "p016_" & Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ModConnectData.duLieuLamViec_ = New ConnectData("SqlServerStandIn.StandInFactory, SqlServerStandIn", "Data Source=" & tep, "standin")
        ModMsgBox.ThongBaoCuoi = ""
        Return tep
    End Function

    ''' <summary>
    ''' Detail columns used by CapNhatTienCt, CapNhatTienPh and ValidateDataRow, with no rows.
    ''' </summary>
    Private Shared Function ChiTiet() As DataTable
        Dim tb As New DataTable()
        For Each c In {"soluong", "dongia", "tyle", "thanhtien", "tienbh", "tienbn"}
            tb.Columns.Add(c, GetType(Decimal))
        Next
        tb.Columns.Add("maloaik", GetType(Integer)) : tb.Columns.Add("maloaick", GetType(Integer))
        tb.Columns.Add("dulieuan", GetType(Boolean)) : tb.Columns.Add("maview", GetType(String)) : tb.Columns.Add("tenhh", GetType(String))
        Return tb
    End Function

    <Fact>
    Public Sub NapPhieu_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New ThanhToanXa.frmThanhToanXa()
            Dim msg As String = ""
            ' Loading slip 5 stops at spgetcpthanhtoanxa, reported through msg rather than
            ' ThongBaoCuoi.
            Assert.False(f.NapPhieu(5, msg))
            Assert.StartsWith("Lỗi khi nạp cuống phiếu: ", msg)
            Assert.Contains("spgetcpthanhtoanxa", msg)
        End Using
    End Sub

    <Fact>
    Public Sub XemTongHop_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New Form016()
            Assert.False(f.NapTongHop())
            Assert.StartsWith("Lỗi khi nạp dữ liệu chi phí tổng hợp: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetthanhtoanxath", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub LuuPhieu_GhiCuongPhieuRoiDenThuTucTinhTien()
        KetNoi()
        Dim cu = ModConnectData.duLieuLamViec_.LayBangTheoTen("thanhtoanxa")
        ' Rows.Add(5, 3) fills the first two columns, mathanhtoanxa 5 and matuyenduoi 3; the slip
        ' number and unpaid flag are set afterwards.
        cu.Rows.Add(5, 3) : cu.Rows(0)("sophieu") = "XA00000005" : cu.Rows(0)("datt") = False
        Dim msg As String = ""
        ' msg is the assertion message, so a failed write shows its reason.
        Assert.True(ModConnectData.duLieuLamViec_.CNDatatable(cu, "thanhtoanxa", msg), msg)
        Using f As New Form016()
            ' Clone copies only the schema; the stub gets the extra header columns that it needs.
            Dim cuong = ChiTiet().Clone()
            cuong.Columns.Add("ngay", GetType(Date)) : cuong.Columns.Add("matuyenduoi", GetType(Integer)) : cuong.Columns.Add("datt", GetType(Boolean))
            Dim r = cuong.Rows.Add()
            r("ngay") = #1/2/2024# : r("matuyenduoi") = 3 : r("datt") = False
            f.SetMa(5)
            ' The form's own date box is still empty, so the row's ngay does not satisfy the date
            ' check.
            Assert.False(f.Luu(r, msg))
            Assert.Equal("Ngày lập phiếu không được phép để trống.", msg)

            CType(f.O("uctNgayLap"), uc_NgayGio).Value = #1/3/2024#
            f.O("txtSoLuot").Text = "12"
            ' The header is written before the pricing procedure fails: the reread row has the
            ' box's date (3 Jan, not the row's 2 Jan) and 12 visits.
            Assert.False(f.Luu(r, msg))
            Assert.StartsWith("Lỗi khi tính tiền: ", msg)
            Assert.Contains("spupdatetienthanhtoanxa", msg)
            Dim luu = ModConnectData.duLieuLamViec_.LayBangTheoTen("thanhtoanxa", msg, "mathanhtoanxa = 5")
            Assert.Equal(#1/3/2024#, CDate(luu.Rows(0)("ngay")).Date)
            Assert.Equal(12, CInt(luu.Rows(0)("soluotbn")))
        End Using
    End Sub

    ''' <summary>A new slip's totals are computed for the key just generated, not for the unsaved one.</summary>
    <Fact>
    Public Sub LuuPhieu_PhieuMoi_TinhTienTheoMaVuaSinh()
        Dim ds As New DataSet()
        ' The temp file is reread with its schema and given a SinhMaTM table, so key generation
        ' has a table, then reopened as "p016".
        ds.ReadXml(KetNoi(), XmlReadMode.ReadSchema)
        Dim sm = ds.Tables.Add("SinhMaTM")
        For Each c In {"TableName", "ColumnName", "wh"}
            sm.Columns.Add(c, GetType(String))
        Next
        sm.Columns.Add("value", GetType(Long))
        StandIn.MoDuLieu(ds, "p016")
        Using f As New Form016()
            Dim cuong = ChiTiet().Clone()
            cuong.Columns.Add("ngay", GetType(Date)) : cuong.Columns.Add("matuyenduoi", GetType(Integer)) : cuong.Columns.Add("datt", GetType(Boolean))
            Dim r = cuong.Rows.Add()
            r("ngay") = #1/2/2024# : r("matuyenduoi") = 3 : r("datt") = False
            CType(f.O("uctNgayLap"), uc_NgayGio).Value = #1/3/2024#
            Dim msg As String = ""
            ' No SetMa, so this is a new slip: exactly one row is inserted, MaThanhToanXa takes
            ' its key, and the failing pricing call carries that same key.
            Assert.False(f.Luu(r, msg))
            Dim luu = ModConnectData.duLieuLamViec_.LayBangTheoTen("thanhtoanxa")
            Assert.Equal(1, luu.Rows.Count)
            Assert.Equal(CInt(luu.Rows(0)("mathanhtoanxa")), f.MaThanhToanXa)
            Assert.StartsWith("Lỗi khi tính tiền: ", msg)
            Assert.Contains("spupdatetienthanhtoanxa with @mathanhtoanxa (Int32) = " & f.MaThanhToanXa, msg)
        End Using
    End Sub

    ''' <summary>Leaving add mode deletes the temporary slip before the form turns to view mode.</summary>
    <Fact>
    Public Sub Thoat_KhiDangThem_XoaPhieuTam()
        KetNoi()
        Using f As New Form016()
            f.SetMa(5)
            ' Reads non-public fields declared on frmThanhToanXa, since Form016 only inherits
            ' them.
            Dim truong = Function(ten As String) GetType(ThanhToanXa.frmThanhToanXa).GetField(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            truong("_AccessFlag").SetValue(f, LrHelperCore.AccessFlags.Add)
            ' No view chosen: the reload after the delete loads nothing, so its message stays last.
            truong("_eFlgViewMode").SetValue(f, [Enum].ToObject(truong("_eFlgViewMode").FieldType, 0))
            ModMsgBox.ThongBaoCuoi = ""
            ' BaseType is frmThanhToanXa, where the private click handler is declared.
            f.GetType().BaseType.GetMethod("btnThoat_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
            Assert.StartsWith("Lỗi khi xóa phiếu thanh toán xã tạm: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spdelthanhtoanxa with @mathanhtoanxa (Int32) = 5", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>Delete and mark-paid reload the slip's stub first: both stop at its procedure.</summary>
    <Theory>
    <InlineData("btnXoa_Click", False)>
    <InlineData("btnThanhToan_Click", True)>
    Public Sub XoaVaThanhToan_NapLaiCuongPhieu_DenMayChuTuChoiThuTuc(nut As String, coNhanVien As Boolean)
        KetNoi()
        ' The admin flag is saved, forced on for the click, and restored in Finally so that other
        ' tests do not inherit it.
        Dim quanTri = ModSystem.bTaiKhoanQuanTri_
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using f As New Form016()
                f.SetMa(5)
                ' Only the pay-button case gets a payer list holding the current user, so it gets
                ' past the payer check to the stub reload.
                If coNhanVien Then
                    Dim nv As New DataTable()
                    nv.Columns.Add("manv", GetType(Integer)) : nv.Columns.Add("tennv", GetType(String))
                    nv.Rows.Add(ModSystem.iNguoiDungID_, "Thu ngân")
                    CType(f.O("txtNguoiThanhToan"), ExTextComboBox).DataSource = nv
                End If
                ModMsgBox.ThongBaoCuoi = ""
                f.GetType().BaseType.GetMethod(nut, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
                Assert.StartsWith("Lỗi khi nạp cuống phiếu: ", ModMsgBox.ThongBaoCuoi)
                Assert.Contains("spgetcpthanhtoanxa with @mathanhtoanxa (Int32) = 5", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = quanTri
        End Try
    End Sub

    <Fact>
    Public Sub ThanhToan_ChuaCoNguoiThanhToan_BaoLoi()
        KetNoi()
        Dim quanTri = ModSystem.bTaiKhoanQuanTri_
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using f As New Form016()
                f.SetMa(5)
                ' With no payer list, paying stops at the payer check before any stub reload.
                f.GetType().BaseType.GetMethod("btnThanhToan_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
                Assert.Equal("Người thanh toán không được phép để trống.", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = quanTri
        End Try
    End Sub

    ''' <summary>
    ''' 4 × 15000 = 30000 in every case. A null maloaik is stored as 1. Types 1 and 3 put the whole
    ''' amount in tienbh, type 2 puts it all in tienbn, and type 4 puts it in neither; tyle 50 does
    ''' not split the amount.
    ''' </summary>
    <Theory>
    <InlineData(Nothing, 30000, 30000, 0)>
    <InlineData(1, 30000, 30000, 0)>
    <InlineData(2, 30000, 0, 30000)>
    <InlineData(3, 30000, 30000, 0)>
    <InlineData(4, 30000, 0, 0)>
    Public Sub CapNhatTienCt_ThanhTienVaPhanChiaTheoLoaiKhoan(maLoaiK As Object, thanhTien As Decimal, tienBH As Decimal, tienBN As Decimal)
        KetNoi()
        Using f As New Form016()
            Dim tb = ChiTiet()
            Dim r = tb.Rows.Add()
            r("soluong") = 4 : r("dongia") = 15000 : r("tyle") = 50 : r("maloaik") = If(maLoaiK, DBNull.Value)
            f.TienCt(r)
            Assert.Equal(thanhTien, CDec(r("thanhtien")))
            Assert.Equal(If(maLoaiK, 1), CInt(r("maloaik")))
            Assert.Equal(tienBH, CDec(r("tienbh")))
            Assert.Equal(tienBN, CDec(r("tienbn")))
            ' A null unit price gives 0 instead of DBNull.
            r("dongia") = DBNull.Value
            f.TienCt(r)
            Assert.Equal(0D, CDec(r("thanhtien")))
        End Using
    End Sub

    <Fact>
    Public Sub CapNhatTienPh_TongTheoLoaiChiPhiVaLoaiKhoan()
        KetNoi()
        Using f As New Form016()
            Dim tb = ChiTiet()
            ' Each entry is maloaick, maloaik, thanhtien. Cost type 1 totals 150 (100 + 50) and
            ' cost type 3 totals 27 (20 + 7), each split by maloaik into the BH/BN boxes. The 1000
            ' on cost type 4 is in none of the totals checked.
            For Each d In {New Object() {1, 1, 100}, New Object() {1, 2, 50}, New Object() {3, 1, 20}, New Object() {3, 2, 7}, New Object() {4, 1, 1000}}
                Dim r = tb.Rows.Add()
                r("maloaick") = d(0) : r("maloaik") = d(1) : r("thanhtien") = d(2) : r("dulieuan") = False
            Next
            f.TienPh(tb)
            ' Expected texts use the same FormatNumber and digit setting as the form, so the test
            ' does not depend on the culture.
            Dim so = Function(x As Double) ModJalnolioSys.FormatNumber(x, ModThietLap.iDinhDangThanhTien_, 0, True)
            Assert.Equal(so(150), f.O("txtTongChiPhi").Text)
            Assert.Equal(so(27), f.O("txtTienTru").Text)
            Assert.Equal(so(100), f.O("txtTienBH100").Text)
            Assert.Equal(so(50), f.O("txtTienBN100").Text)
            Assert.Equal(so(20), f.O("txtTienBHPt").Text)
            Assert.Equal(so(7), f.O("txtTienBNPt").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ValidateDataRow_CotTrongBaoTenCot()
        KetNoi()
        Using f As New Form016()
            Dim tb = ChiTiet()
            Dim r = tb.Rows.Add()
            ' Only soluong is missing, so the message names that column's display name in
            ' brackets.
            r("maview") = "H01" : r("tenhh") = "Thuốc" : r("dongia") = 1 : r("tyle") = 100
            Dim msg As String = ""
            Assert.False(f.KiemTraDong(r, msg))
            Assert.Equal("[Số lượng] không được phép để trống.", msg)
        End Using
    End Sub

    ''' <summary>The summary grid: a header double-click opens nothing, and "Ai làm" on a content row names that row's author.</summary>
    <Fact>
    Public Sub TongHop_NhapDupTieuDeCot_VaAiLamTheoDongTongHop()
        KetNoi()
        Using f As New Form016()
            Dim th As New DataTable()
            th.Columns.Add("mathanhtoanxa", GetType(Integer)) : th.Columns.Add("ailapphieu", GetType(String)) : th.Columns.Add("ailam", GetType(String))
            th.Rows.Add(5, "1|Thu ngân|02/01/2024", "2|Điều dưỡng|03/01/2024")
            Dim luoi = CType(f.O("dtgTongHop"), DataGridView)
            luoi.DataSource = th
            Dim goi = Sub(ten As String, e As EventArgs) f.GetType().BaseType.GetMethod(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {luoi, e})
            ' Row index -1 is the header; a double-click there leaves the "view slip" option
            ' unchecked.
            goi("dtgTongHop_CellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
            Assert.False(CType(f.O("rbbXemPhieu"), RadioButton).Checked)

            ' CurrentCell must be a visible cell, so the first visible one of row 0 is used.
            luoi.CurrentCell = luoi.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
            goi("lblAiLamTh_LinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
            ' Each "id|name|date" author string is shown as "name - date", with the leading id
            ' dropped.
            Assert.Equal("*** Người lập phiếu: " & vbNewLine & "Thu ngân - 02/01/2024" & vbNewLine & "*** Người kê chi phí: " & vbNewLine & "Điều dưỡng - 03/01/2024", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Theory>
    <InlineData("123", "XA00000123")>
    <InlineData(" 12 3 ", "XA00000123")>
    <InlineData("XA24000001", "XA24000001")>
    Public Sub SoPhieu_ChuanHoaRoiKiemTraTrenMayChu(nhap As String, soPhieu As String)
        KetNoi()
        Using f As New Form016()
            ' The array carries the ByRef message back in args(1) after Invoke.
            Dim args As Object() = {nhap, ""}
            Dim ok = f.GetType().BaseType.GetMethod("TryParseSoPhieu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, args)
            ' Each input is normalised into txtSoPhieu before the server check with
            ' spchkphieuthanhtoan fails. Spaces are removed and a bare number is padded to XA plus
            ' eight digits ("123" becomes XA00000123), while a full number stays as typed.
            Assert.False(CBool(ok))
            Assert.Equal(soPhieu, f.O("txtSoPhieu").Text)
            Assert.StartsWith("Lỗi khi kiểm tra số phiếu: ", CStr(args(1)))
            Assert.Contains("spchkphieuthanhtoan", CStr(args(1)))
        End Using
    End Sub
End Class
