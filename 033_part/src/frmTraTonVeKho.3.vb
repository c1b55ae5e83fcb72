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
        oDrDortalorPhieu_ = CType(Me.dgvDSPhieu.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row
        Dim ods As DataSet = duLieuLamViec_.StoredToDataset("[spgettratonvekhochitiet]", sErrMsg_, "matratonvekho", SqlDbType.BigInt, oDrDortalorPhieu_.Item("matratonvekho"))
        ' On failure the grids keep the previous slip's data, and the message comes back in
        ' sErrMsg_.
        If IsNothing(ods) Then
            ThongBao.Hien(71400, sErrMsg_)
            Exit Sub
        End If
        dtDSDonthuocBN_ = ods.Tables(0)
        ' The procedure must return prescriptions as the first result set and line items as the
        ' second.
        dtPhieuChiTiet_ = ods.Tables(1)
        dgvDSDonThuoc.AutoGenerateColumns = False
        dgvDSDonThuoc.DataSource = dtDSDonthuocBN_
        'Load chi tiết theo phiếu cũng kê và gộp theo thuốc và đơn vị tính

        dtPhieuChiTietGop_ = dtPhieuChiTiet_.Copy
        ' Grouping keys include department and unit price, so the same product at two prices or in
        ' two departments stays as separate rows. CDec requires every soluong and thanhtien to be
        ' non-null.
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
        ' With AutoGenerateColumns off, each grid column's DataPropertyName must match a name in
        ' the Select, such as soluong or thanhtien.
        dgvChiTietDonThuoc.DataSource = lst
        With Me.btnDuyetCap
            .Text = "Hủy  duyệt"
            .Image = My.Resources.Huyduyet
        End With
        Dim iTongLuong_ As Decimal = 0
        Dim iTongTien_ As Decimal = 0
        For Each r In lst
            iTongLuong_ += If(IsNumeric(r.soluong), r.soluong, 0)
            iTongTien_ += If(IsNumeric(r.thanhtien), r.thanhtien, 0)
        Next

        labTongLuongct.Text = FormatNumber(iTongLuong_, iDinhDangSoLuong_, 0, False)
        labTongTienct.Text = FormatNumber(iTongTien_, iDinhDangSoLuong_, 0, False)
    End Sub
End Class
