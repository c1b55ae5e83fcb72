' Lists stock-return slips for a date range and a set of chosen stores, shows the prescriptions
' and item lines of the slip the user selects, and builds a new return from the period's leftover
' stock. Shown loads the store list and then refreshes the slip list. RowEnter loads an existing
' slip. btnTaoPhieu_Click enters new mode (bNew_ = True), and ticking prescriptions then refilters
' the lines through LocChiTietTheoDonChon. btnThoat_Click either leaves new mode or closes the
' form, and all of these handlers share dtDSDonthuocBN_, dtPhieuChiTiet_ and bNew_.
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModConnectData
Imports System.Text.RegularExpressions
Imports System.Threading.Thread
Imports LrSystemCore.ModHieuSys
Imports LrUICore.clsUIControlCore
Imports LrHos.ChayDichVu
Imports LrSystemCore.ModChuoi

Imports LrSystemCore.ModMenu
Imports LrSystemCore
Imports LrReports

Partial Public Class frmTraTonVeKho
    Inherits System.Windows.Forms.Form

#Region "Khai báo"
#End Region
    Private Sub dgvDSPhieu_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDSPhieu.RowEnter
        ' The selected grid row's bound DataRowView gives the slip row, which is kept in
        ' oDrDortalorPhieu_.
        oDrDortalorPhieu_ = CType(Me.dgvDSPhieu.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row
        ' Only the slip code is passed; table 0 of the result is the prescriptions and table 1
        ' their item lines.
        Dim ods As DataSet = duLieuLamViec_.StoredToDataset("[spgettratonvekhochitiet]", sErrMsg_, "matratonvekho", SqlDbType.BigInt, oDrDortalorPhieu_.Item("matratonvekho"))
        If IsNothing(ods) Then
            ' On failure message 71400 shows the error text and the grids keep their previous
            ' data.
            ThongBao.Hien(71400, sErrMsg_)
            Exit Sub
        End If
        dtDSDonthuocBN_ = ods.Tables(0)
        dtPhieuChiTiet_ = ods.Tables(1)
        dgvDSDonThuoc.AutoGenerateColumns = False
        dgvDSDonThuoc.DataSource = dtDSDonthuocBN_
        'Load chi tiết theo phiếu cũng kê và gộp theo thuốc và đơn vị tính

        dtPhieuChiTietGop_ = dtPhieuChiTiet_.Copy
        ' Lines sharing item, display code, name, unit, store and unit price merge into one row.
        ' For example, two lines of one item at price 5, with quantities 2 and 3 and amounts 10
        ' and 15, become quantity 5 and amount 25. The same item at two prices stays as two rows.
        Dim lst = (From r In dtPhieuChiTietGop_
                  Group r By mahh = r("mahh"), _
                             maview = r("maview"), _
                             tenhh = r("tenhh"), _
                             tendonvitinh = r("tendonvitinh"), _
                             makk = r("makk"), _
                             tenkk = r("tenkk"), _
                             dongia = r("dongia") _
                  Into g = Group
                  Order By tenhh, maview
                  Select mahh, maview, tenhh, tendonvitinh, makk, tenkk, dongia, soluong = g.Sum(Function(xxx) CDec(xxx("soluong"))), thanhtien = g.Sum(Function(xxx) CDec(xxx("thanhtien")))).ToList
        dgvChiTietDonThuoc.AutoGenerateColumns = False
        dgvChiTietDonThuoc.DataSource = lst
        ' An existing slip turns the approval button into its cancel-approval form, with the
        ' matching image.
        With Me.btnDuyetCap
            .Text = "Hủy  duyệt"
            .Image = My.Resources.Huyduyet
        End With
        Dim dTongLuong As Decimal = 0
        Dim dTongTien As Decimal = 0
        ' The grand totals are summed over the merged rows and formatted with iDinhDangSoLuong_
        ' decimals.
        For Each r In lst
            dTongLuong += If(IsNumeric(r.soluong), r.soluong, 0)
            dTongTien += If(IsNumeric(r.thanhtien), r.thanhtien, 0)
        Next

        labTongLuongct.Text = FormatNumber(dTongLuong, iDinhDangSoLuong_, 0, False)
        labTongTienct.Text = FormatNumber(dTongTien, iDinhDangSoLuong_, 0, False)
    End Sub

    Private Sub frmTraTonVeKho_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ucdateTuNgay.Value = Today
        ' The default period runs from today at midnight to today at 23:59.
        ucdateDenNgay.Value = Today.AddDays(1).AddMinutes(-1)
        ' The info control stays hidden until a new return is started.
        ucledInfo.Visible = False
    End Sub

    ''' <summary>The stores the user may see (spgetdmkktheoquyen) fill the store choice; then the slips are listed.</summary>
    Private Sub frmTraTonVeKho_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' An admin passes DBNull instead of the user id, and the store type is always DBNull.
        dtDmkk_ = duLieuLamViec_.StoredToDatatable("spgetdmkktheoquyen", sErrMsg_, "inguoidungid", SqlDbType.Int, If(IsAdmin(), DBNull.Value, iNguoiDungID_), "maloaikk", SqlDbType.NVarChar, DBNull.Value)
        If IsNothing(dtDmkk_) Then
            ThongBao.Hien(71400, sErrMsg_)
            Return
        End If
        ucmultikhoxuat.LrBangNguon("", "makk", "tenkk", "", "tenkk", Nothing) = dtDmkk_
        ' The refresh handler is called directly, with no sender or event args.
        btnLamTuoiDS_Click(Nothing, Nothing)
    End Sub

    ''' <summary>Lists the returns of the period for the chosen stores (spgettratonvekho).</summary>
    Private Sub btnLamTuoiDS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLamTuoiDS.Click
        ' Refreshing always leaves new mode.
        bNew_ = False
        dtDSPhieu_ = duLieuLamViec_.StoredToDatatable("[spgettratonvekho]", sErrMsg_,
            "tungay", SqlDbType.DateTime, ucdateTuNgay.Value,
            "denngay", SqlDbType.DateTime, ucdateDenNgay.Value,
            "dsmakk", SqlDbType.NVarChar, ucmultikhoxuat.LrChonGiaTri(False, ",", False, True))
        If IsNothing(dtDSPhieu_) Then
            ThongBao.Hien(71400, sErrMsg_)
            Return
        End If
        ' The selected slip is cleared because the grid is rebound.
        oDrDortalorPhieu_ = Nothing
        dgvDSPhieu.AutoGenerateColumns = False
        dgvDSPhieu.DataSource = dtDSPhieu_
    End Sub

    ''' <summary>
    ''' A new return: the leftover stock of the chosen stores in the period (spgettratonvekhochitiet without a
    ''' return code) gives the prescriptions and their lines; btnDuyetCap then approves it.
    ''' </summary>
    Private Sub btnTaoPhieu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaoPhieu.Click
        ' A DBNull slip code, together with the period and stores, asks for leftover stock rather
        ' than a saved slip.
        Dim ods As DataSet = duLieuLamViec_.StoredToDataset("[spgettratonvekhochitiet]", sErrMsg_,
            "matratonvekho", SqlDbType.BigInt, DBNull.Value,
            "tungay", SqlDbType.DateTime, ucdateTuNgay.Value,
            "denngay", SqlDbType.DateTime, ucdateDenNgay.Value,
            "dsmakk", SqlDbType.NVarChar, ucmultikhoxuat.LrChonGiaTri(False, ",", False, True))
        If IsNothing(ods) Then
            ThongBao.Hien(71400, sErrMsg_)
            Return
        End If
        bNew_ = True
        dtDSDonthuocBN_ = ods.Tables(0)
        dtPhieuChiTiet_ = ods.Tables(1)
        ' A Boolean "chon" column is added when missing, and every row is then ticked, so all
        ' prescriptions start included.
        If Not dtDSDonthuocBN_.Columns.Contains("chon") Then dtDSDonthuocBN_.Columns.Add("chon", GetType(Boolean)).DefaultValue = True
        For Each r As DataRow In dtDSDonthuocBN_.Rows
            r("chon") = True
        Next
        dgvDSDonThuoc.DataSource = dtDSDonthuocBN_
        LocChiTietTheoDonChon()
        With btnDuyetCap
            .Text = "Duyệt"
            .Image = Nothing
        End With
        ' The slip list panel stays locked until btnThoat_Click leaves new mode.
        panDS.Enabled = False
        ucledInfo.Visible = True
        ' Chay starts the info control; btnThoat_Click later stops it with Dung.
        ucledInfo.Chay()
    End Sub

    ''' <summary>Ticking a prescription keeps (or drops) its lines in the return.</summary>
    Private Sub dgvDSDonThuoc_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvDSDonThuoc.CellContentClick
        ' This acts only in new mode, on data rows, and on the tick column.
        If Not bNew_ OrElse e.RowIndex < 0 OrElse dgvDSDonThuoc.Columns(e.ColumnIndex) IsNot dgvcDonThuocchon Then Return
        ' The pending checkbox edit is committed first, so "chon" in the DataRow already holds the
        ' new tick when it is read.
        dgvDSDonThuoc.CommitEdit(DataGridViewDataErrorContexts.Commit)
        dgvDSDonThuoc.EndEdit()
        LocChiTietTheoDonChon()
    End Sub

    ''' <summary>dsmadonthuocchon = the ticked prescriptions; the lines shown and approved are theirs, merged by item.</summary>
    Private Sub LocChiTietTheoDonChon()
        ' Ticked rows 12 and 15 give "12,15"; a DBNull tick counts as unticked.
        dsmadonthuocchon = String.Join(",", dtDSDonthuocBN_.Rows.Cast(Of DataRow).Where(Function(x) Not IsDBNull(x("chon")) AndAlso CBool(x("chon"))).Select(Function(x) x("madonthuoc").ToString).ToArray)
        ' With nothing ticked, the filter "1 = 0" matches no rows and avoids an empty IN list.
        dtPhieuChiTiet_.DefaultView.RowFilter = If(dsmadonthuocchon.Length = 0, "1 = 0", "madonthuoc IN (" & dsmadonthuocchon & ")")
        ' ToTable copies only the rows the filter shows, which are then merged as in RowEnter.
        Dim lst = (From r In dtPhieuChiTiet_.DefaultView.ToTable
                   Group r By mahh = r("mahh"), maview = r("maview"), tenhh = r("tenhh"), tendonvitinh = r("tendonvitinh"), makk = r("makk"), tenkk = r("tenkk"), dongia = r("dongia") Into g = Group
                   Order By tenhh, maview
                   Select mahh, maview, tenhh, tendonvitinh, makk, tenkk, dongia, soluong = g.Sum(Function(x) CDec(x("soluong"))), thanhtien = g.Sum(Function(x) CDec(x("thanhtien")))).ToList
        dgvChiTietDonThuoc.DataSource = lst
        labTongLuongct.Text = FormatNumber(lst.Sum(Function(x) x.soluong), iDinhDangSoLuong_, 0, False)
        labTongTienct.Text = FormatNumber(lst.Sum(Function(x) x.thanhtien), iDinhDangSoLuong_, 0, False)
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        ' In new mode, Exit discards the draft by refreshing the list, unlocking the panel, and
        ' stopping and hiding the info control; the form stays open.
        If bNew_ Then
            btnLamTuoiDS_Click(Nothing, Nothing)
            panDS.Enabled = True
            ucledInfo.Dung()
            ucledInfo.Visible = False
            Return
        End If
        ' Outside new mode, Exit closes the form.
        Me.Close()
    End Sub
End Class
