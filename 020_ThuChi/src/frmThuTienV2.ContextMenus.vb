' Handles events for the receipt-entry form: payment-source and cost-detail grids, receipt and
' invoice number boxes, amount boxes, context menus and panel borders. Most handlers return early
' while _flgIgnore is set, so code that changes controls in bulk can stop these handlers from
' reacting. Checking rows in dtgChiTiet goes through expCheck. RowCanCheckNeeded decides which
' cells may be ticked, RowCheckChanged adds each ticked content row to the totals, and
' CheckProcessBegining/CheckProcessEnd surround a bulk check so the grouped grid redraws once. The
' context-menu items pass either every row or the current group to the ThuTc* methods.
Option Explicit On

Imports LrEnumsCore
Imports LrHelpersCore
Imports LrHelperCore
Imports LrKyVanTayCore
Imports LrQuyenCore
Imports LrSystemCore
Imports LrThietLapCore
Imports System.Data.SqlClient
Imports LrConnectCore
Imports DanhSachBNCore
Imports LrPhieuKhamCore

Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

#Region "Left Grid (Chi Tiết chi phí): Datasource, Intersection"

    ''' <summary>
    ''' Double click vào ô số tiền: điền số tiền còn dư của phiếu vào nguồn tiền
    ''' </summary>
    Private Sub dtgNguonTien_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgNguonTien.CellDoubleClick
        ' Amounts can't be edited in view mode, so a double-click does nothing there.
        If IsViewMode Then Return
        ' Only the amount column of a real row reacts, and only when MaThuChi has been set;
        ' Integer.MinValue marks it as unset.
        If e.ColumnIndex <> dtcSotien.Index OrElse e.RowIndex < 0 OrElse MaThuChi = Integer.MinValue Then Return

        'Khi doubleclick vào 1 hàng của cột số tiền => điền số tiền còn dư
        Dim drTien As DataRow = CType(dtgNguonTien.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' Only content rows can be filled, not group rows, and only rows with manguontien above 1
        ' that ChkNgTienCoTheThaoTac allows.
        If Not grgNguonTien.IsContentRow(drTien) OrElse Not ChkNgTienCoTheThaoTac(drTien) OrElse Not drTien.Item("manguontien") > 1 Then Return

        'Tính toán số tiền còn dư
        Dim SoTienTm As Decimal = SrcNguonTien.AsEnumerable().Where(Function(t) CInt(t.Item("manguontien")) > enumNguonTien.TienMat AndAlso t IsNot drTien).Sum(Function(t) CDec(t.Item("sotien")))
        ' Example: TienPhieu 500,000 with other non-cash rows totalling 200,000 gives 300,000 for
        ' the clicked row.
        Dim SoTienDu As Decimal = TienPhieu - SoTienTm

        drTien.Item("sotien") = SoTienDu
        ' After the clicked row takes the remainder, _rTienDef's amount is set to zero.
        _rTienDef.Item("sotien") = 0
    End Sub

#End Region

#Region "Right Grid (Chi Tiết cận lâm sàng): GroupBy"

    Private Sub expMouseChk_CheckStateChanged(ByVal sender As Object, ByVal column As DataGridViewCheckBoxColumn) Handles expCheck.CheckStateChanged
        ' Check changes only matter for receipts of type Thu.
        If _flgIgnore Then Return
        If Not MaLoaiTc = MaLoaiTCs.Thu Then Return

        ' Totals are recomputed only for dtgChiTiet, and only when the form is editable or in the
        ' LapPhieu view mode.
        If column.DataGridView Is dtgChiTiet AndAlso (Not IsViewMode OrElse _viewMode = ViewModes.LapPhieu) Then
            UpdateTongTien()
        End If
    End Sub

    Private Sub expMouseChk_RowCanCheckNeeded(ByVal sender As Object, ByVal e As DataRowActivedEventAgrs) Handles expCheck.RowCanCheckNeeded
        ' Only cells in dtgChiTiet can be ticked; any other grid is refused here.
        If e.DataGridView IsNot dtgChiTiet Then
            e.Actived = False
            Return
        End If

        Dim dr As DataRow = e.DataRow

        ' For other receipt types e.Actived keeps whatever value it arrived with.
        If Not MaLoaiTc = MaLoaiTCs.Thu Then Return
        e.Actived = True

        ' Once DaGuiLenThue is set, content rows are locked, but group headers still go through
        ' the per-column rules below.
        If Not grgChiTiet.IsGroupHeader(e.DataRow) AndAlso DaGuiLenThue Then
            e.Actived = False
        Else
            If e.Column Is dtcThuTienCh Then
                ' The difference column can only be ticked when the row has a nonzero tiench (0 is
                ' the fallback).
                If IsDBNull(dr.Item("tiench"), 0) = 0 Then
                    e.Actived = False
                End If
            ElseIf e.Column Is dtcThuTienDC Then    'Neu da thu tien dieu chinh tich cuc" hoac "Xuat dieu chinh" thanh toan => Khong cho thu tien dieu chinh
                ' The adjustment column is refused when tiendc is already nonzero or cotiendc is
                ' true.
                If IsDBNull(dr.Item("tiendc"), 0) <> 0 OrElse CBool(IsDBNull(dr.Item("cotiendc"), False)) Then
                    e.Actived = False
                End If
            ElseIf e.Column Is dtcThuTienBN Then
                ' The patient-amount column is refused when tienbn is zero, unless
                ' iCpThuChiPhi0Dong is 1 or chkSauThanhToan is checked, and dathubn is also false;
                ' in that case a zero-amount row can still be ticked.
                If Not ((iCpThuChiPhi0Dong = 1 OrElse (iCpThuChiPhi0Dong <> 1 AndAlso chkSauThanhToan.Checked)) AndAlso Not IsDBNull(e.DataRow.Item("dathubn"), False)) AndAlso _
                    Not IsDBNull(dr.Item("tienbn"), 0) <> 0 Then
                    e.Actived = False
                End If
            End If
        End If
    End Sub


    Private Sub expCheck_RowCheckChanged(ByVal sender As Object, ByVal e As RowCheckChangeEventArgs) Handles expCheck.RowCheckChanged
        If _flgIgnore Then Return
        If Not MaLoaiTc = MaLoaiTCs.Thu Then Return

        ' Group header rows are skipped, so only content rows are added to the total and no amount
        ' is counted twice.
        If grgChiTiet.IsContentRow(e.DataRow) Then CongTongTien(e.DataRow)
    End Sub

    Private Sub expCheck_CheckProcessBegining(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles expCheck.CheckProcessBegining
        ' Stops grgChiTiet reacting to each source change while expCheck ticks many rows.
        grgChiTiet.IgnoreSourceChanging = True
    End Sub

    Private Sub expCheck_CheckProcessEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles expCheck.CheckProcessEnd
        ' Rebuilds the grouped view once after the bulk check, then switches source-change
        ' handling back on; the flag must be cleared here or later edits would not refresh the
        ' grid.
        grgChiTiet.UpdateContent()
        grgChiTiet.IgnoreSourceChanging = False
    End Sub

#End Region

    Private Sub txtSoPhieu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoPhieu.KeyDown
        If _flgIgnore OrElse sender.ReadOnly Then Return

        ' Enter with changed text tries to load the typed receipt number; unchanged text lets the
        ' key pass through.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = (Keys.Shift Or Keys.Enter) Then
            If txtSoPhieu.Text <> SoPhieu Then
                Dim SoPhieuCaptcode As String = ""

                ' TryParseSoPhieu reports a problem through the text argument; a non-empty message
                ' is shown to the user and the text box is left as typed.
                TryParseSoPhieu(txtSoPhieu.Text, SoPhieuCaptcode)

                If Not IsNullOrEmpty(SoPhieuCaptcode) Then
                    ErrorMessage(SoPhieuCaptcode, "", True, True)
                End If

                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape drops the typed text and restores the current SoPhieu.
            If txtSoPhieu.Text <> SoPhieu Then
                txtSoPhieu.Text = SoPhieu
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtSoPhieu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoPhieu.Validating
        If _flgIgnore OrElse sender.ReadOnly Then Return

        Dim SoPhieuCaptcode As String = ""

        ' When the number can't be parsed, the box goes back to the current SoPhieu instead of
        ' cancelling, so focus still moves on.
        If Not TryParseSoPhieu(txtSoPhieu.Text, SoPhieuCaptcode) Then
            txtSoPhieu.Text = SoPhieu
        End If
    End Sub


    Private Sub txtSoHoaDon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoHoaDon.KeyDown
        ' The invoice number can only be changed in view mode, the reverse of most amount fields.
        If _flgIgnore OrElse Not IsViewMode OrElse sender.ReadOnly Then Return

        If e.KeyCode = Keys.Enter OrElse e.KeyCode = (Keys.Shift Or Keys.Enter) Then
            If txtSoHoaDon.Text <> SoHoaDon Then
                Dim SoHoaDonCaptcode As String = ""

                TryParseSoHoaDon(txtSoHoaDon.Text, SoHoaDonCaptcode)

                If Not IsNullOrEmpty(SoHoaDonCaptcode) Then
                    ErrorMessage(SoHoaDonCaptcode, "", True, True)
                End If

                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            If txtSoHoaDon.Text <> SoHoaDon Then
                txtSoHoaDon.Text = SoHoaDon
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtSoHoaDon_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoHoaDon.Validating
        If _flgIgnore OrElse Not IsViewMode OrElse sender.ReadOnly Then Return

        ' Compares against the sohoadon stored on _rDortalorPhieu, or an empty string when no
        ' receipt row is loaded, so leaving the box without changes does not parse again.
        If txtSoHoaDon.Text <> If(_rDortalorPhieu Is Nothing, "", _rDortalorPhieu("sohoadon").ToString()) Then
            Dim SoHoaDonCaptcode As String = ""

            ' A failed parse puts back the stored invoice number.
            If Not TryParseSoHoaDon(txtSoHoaDon.Text, SoHoaDonCaptcode) Then
                txtSoHoaDon.Text = If(_rDortalorPhieu Is Nothing, "", _rDortalorPhieu("sohoadon").ToString())
            End If
        End If
    End Sub

    Private Sub txtTienBangSo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTienBangSo.TextChanged
        Dim s As String = DocSo(txtTienBangSo.Text, False).Trim()

        s = "(" & s & (If(s.LastIndexOf(" ") = (s.Length - 1), "", " ")) & "đồng)"

        ' Shows the amount in words inside parentheses, or clears the label when the box is empty;
        ' the tooltip is then synced with the label text.
        lblTienBangChu.Text = If(Not String.IsNullOrEmpty(txtTienBangSo.Text), "(" & DocSo(txtTienBangSo.Text, False).Trim() & " đồng)", "")

        SetToolTipByText(ToolTip, lblTienBangChu)
    End Sub

    Private Sub txtTienBangSo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTienBangSo.Validating
        If IsViewMode OrElse _flgIgnore OrElse txtTienBangSo.ReadOnly Then Return

        ' Text that can't be parsed leaves tien at zero, so the receipt amount becomes 0.
        Dim tien As Decimal = Decimal.MinValue

        If Not Decimal.TryParse(txtTienBangSo.Text, tien) Then
            tien = Nothing
        End If

        TienPhieu = tien

        ' SetTienBangSo gets the parsed value back as a Double, so the box shows the value that
        ' was stored in TienPhieu.
        SetTienBangSo(CDbl(TienPhieu))
    End Sub


    Private Sub txtTienBangSo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTienBangSo.SelectedValueChanged
        ' Selection only counts when the amount box shows its drop-down list.
        If Not txtTienBangSo.ShowDropDownButtonVisible Then Return

        If txtTienBangSo.SelectedValue IsNot Nothing Then
            ' A null or empty selected value becomes 0.
            TienPhieu = CDec(IsNullOrEmpty(txtTienBangSo.SelectedValue, 0))
            SetTienBangSo(CDbl(TienPhieu))
        End If
    End Sub


    Private Sub txtTienBnDua_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTienBnDua.TextChanged
        ' Change is only worked out once a receipt row exists.
        If _flgIgnore OrElse _rDortalorPhieu Is Nothing Then Return

        Dim numTienDua As Double = 0, numTienBn As Double = 0

        ' For ThuTien the amount owed comes from tongclpnop in the first _tbTienBN row; with no
        ' rows it is zero.
        If MaLoaiTc = LrHelperCore.MaLoaiTCs.ThuTien Then
            If _tbTienBN IsNot Nothing AndAlso _tbTienBN.Rows.Count > 0 Then
                numTienBn = CType(_tbTienBN.Rows(0).Item("tongclpnop"), Double)

                ' When adding or cloning, the receipt's saved sotien (its Original version, before
                ' edits) is added to the amount owed.
                If AccessFlag = AccessFlags.Add OrElse AccessFlag = AccessFlags.ClonePhieu Then
                    numTienBn += _rDortalorPhieu.Item("sotien", DataRowVersion.Original)
                End If
            Else
                numTienBn = 0
            End If
        Else
            ' For other receipt types the amount owed is the receipt amount itself.
            numTienBn = Convert.ToDouble(TienPhieu)
        End If

        ' Change is shown only when the cash handed over is more than the amount owed. Example:
        ' 200,000 given against 150,000 owed shows 50,000 with two decimals, and both boxes get
        ' their amount in words as a tooltip.
        If Double.TryParse(txtTienBnDua.Text, numTienDua) AndAlso numTienDua > numTienBn Then
            txtTienTraLai.Text = CStr(FormatNumber(numTienDua - numTienBn, 2, 0, iAnSo0VoNghiaTienTrenCacCs = 0))

            ToolTip.SetToolTip(txtTienBnDua, DocSo(CStr(numTienDua), True) & " đồng")
            ToolTip.SetToolTip(txtTienTraLai, DocSo(CStr(numTienDua - numTienBn), True) & " đồng")
        Else
            ' No change to show: empty box gives an empty result, otherwise the placeholder
            ' "--,--".
            txtTienTraLai.Text = If(IsNullOrEmpty(txtTienBnDua), "", "--,--")
        End If
    End Sub

    Private Sub txtTienBnDua_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTienBnDua.Validating
        If _flgIgnore OrElse _rDortalorPhieu Is Nothing Then Return

        Dim num As Double = 0

        ' A positive amount smaller than the receipt amount is taken as shorthand and multiplied
        ' by 10 until it reaches or passes TienPhieu. Example: 50 against 200,000 becomes 500,
        ' 5,000, 50,000 and then 500,000.
        If Double.TryParse(txtTienBnDua.Text, num) AndAlso num > 0 AndAlso num < Convert.ToDouble(TienPhieu) Then
            Do While num < Convert.ToDouble(TienPhieu)
                num *= 10
            Loop

            txtTienBnDua.Text = CStr(FormatNumber(num, 2, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
        End If
    End Sub

#Region "Context Menus"

#Region "Context Menu For Chi Tiết Chi Phí"

    Private Sub cmsChiTiet_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsAction.Opening
        ' The current-group item only works when the grid is grouped and a cell is selected, since
        ' it acts on the group of that cell.
        mnuNhomHienTai.Enabled = grgChiTiet.IsGrouped AndAlso dtgChiTiet.CurrentCell IsNot Nothing
    End Sub

#Region "Group By"

    Private Sub GopNhomMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKhongNhom.Click, mnuTheoKhoan.Click, mnuTheoPhieu.Click, mnuTheoNgay.Click, mnuTheoChiPhi.Click
        ' _flgIgnore is set for the whole regrouping so other handlers ignore the grid changes,
        ' and cleared at the end.
        If _flgIgnore Then Return

        _flgIgnore = True

        ' Unchecks every item in the drop-down and then checks only the clicked one, so the items
        ' act as radio buttons.
        mnuGopNhom.DropDownItems.Cast(Of ToolStripMenuItem)().ToList().ForEach(Sub(t) t.Checked = False)

        Dim newGroup As String = ""

        ' Each menu item maps to the column to group on; an empty name means no grouping.
        If sender Is mnuKhongNhom Then
            newGroup = ""
        ElseIf sender Is mnuTheoKhoan Then
            newGroup = "tenkhoan"
        ElseIf sender Is mnuTheoPhieu Then
            newGroup = "sophieu"
        ElseIf sender Is mnuTheoNgay Then
            newGroup = "txtngay"
        ElseIf sender Is mnuTheoChiPhi Then
            newGroup = "tenhh"
        End If

        sender.Checked = True
        ' Setting GroupOn regroups grgChiTiet right away.
        grgChiTiet.GroupOn = newGroup

        _flgIgnore = False
    End Sub

#End Region

#Region "Thu chi phí"

    Private Sub mnuChonTatCa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCa.Click
        ' Nothing as the group makes ThuTcChiPhi act on every row.
        ThuTcChiPhi(True, Nothing)
    End Sub

    Private Sub mnuBoChonTatCa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBoChonTatCa.Click
        ThuTcChiPhi(False, Nothing)
    End Sub

    Private Sub mnuChonTatCaTienBN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaTienBN.Click
        ' Holding Shift first unticks every row, so only the patient-amount selection is left.
        If Control.ModifierKeys = Keys.Shift Then ThuTcChiPhi(False, Nothing)

        If sender Is mnuChonTatCaTienBN Then
            ThuTcTienBN(True, Nothing, True)
        End If
    End Sub


    Private Sub mnuChonTatCaDC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaDC.Click
        ' Like the other select-all items, Shift clears all ticks before selecting.
        If Control.ModifierKeys = Keys.Shift Then ThuTcChiPhi(False, Nothing)
        ThuTcTienDC(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaThuocBH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaThuoBH.Click
        If Control.ModifierKeys = Keys.Shift Then ThuTcChiPhi(False, Nothing)
        ThuTcThuocBH(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaNgoaiBH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaNgoaiBH.Click
        If Control.ModifierKeys = Keys.Shift Then ThuTcChiPhi(False, Nothing)
        ThuTcNgoaiBH(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaBNPt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaBNPt.Click
        If Control.ModifierKeys = Keys.Shift Then ThuTcChiPhi(False, Nothing)
        ThuTcTienBnPt(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaTruBNPt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaTruBNPt.Click
        If Control.ModifierKeys = Keys.Shift Then ThuTcChiPhi(False, Nothing)
        ThuTcTruTienBnPt(True, Nothing, True)
    End Sub

#End Region

#Region "Thu chi phí - Group By"

    Private Sub mnuChonTatCaGrp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaGrp.Click
        ' The group actions need a current cell to find their group.
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        ' GetGroupByGridRow gives the group that holds the current row, so only that group is
        ' ticked.
        ThuTcChiPhi(True, grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False))
    End Sub

    Private Sub mnuBoChonTatCaGrp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBoChonTatCaGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        ThuTcChiPhi(False, grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False))
    End Sub

    Private Sub mnuChonTatCaTienBNGrp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaTienBNGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        ThuTcTienBN(True, grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False), True)
    End Sub

    Private Sub mnuChonTatCaChenhGrp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaChenhGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        ThuTcTienCh(True, grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False), True)
    End Sub

    Private Sub mnuChonTatCaTienDCGrp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaTienDCGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        ThuTcTienDC(True, grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False), True)
    End Sub

    Private Sub mnuChonTatCaThuocBHGrp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaThuocBHGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        ThuTcThuocBH(True, grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False), True)
    End Sub

    Private Sub mnuChonTatCaNgoaiBHGrp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaNgoaiBHGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        ThuTcNgoaiBH(True, grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False), True)
    End Sub

    Private Sub mnuChonTatCaTienBNPtGr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaTienBNPtGr.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim grpClick As GridGroup = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)

        ' With Shift held, only this group is cleared first, not the whole grid.
        If Control.ModifierKeys = Keys.Shift Then ThuTcChiPhi(False, grpClick)

        ThuTcTienBnPt(True, grpClick, True)
    End Sub

    Private Sub mnuChonTatCaTruTienBNPtGr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChonTatCaTruTienBNPtGr.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim grpClick As GridGroup = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)

        If Control.ModifierKeys = Keys.Shift Then ThuTcChiPhi(False, grpClick)

        ThuTcTruTienBnPt(True, grpClick, True)
    End Sub

#End Region

#Region "Thu chi phí - Đảo ngược chọn"

    Private Sub mnuDaoNguocChon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDaoNguocChon.Click
        ' Nothing makes DaoNguocChon invert the ticks on every row.
        DaoNguocChon(Nothing)
    End Sub

    Private Sub mnuDaoNguocChonGrp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDaoNguocChonGrp.Click
        ' Inverts only the group of the current row.
        DaoNguocChon(grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentRow.Index, False))
    End Sub

#End Region

#Region "Reset thiết lập cột"

    Private Sub mnuResetThietLapCot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuResetThietLapCot.Click
        ' Puts the grid columns back to the layout kept in _colBak.
        _colBak.ResetColumns()
        MessageBox.Show("Reset thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#End Region

#Region "Context Menu For các kiểu chi tiết phiếu"

    Private Sub mnuChiTietMauIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChiTietMauIn.Click, mnuChiTietLuoiCp.Click
        ' The detail style can only be switched while viewing a receipt.
        If _viewMode <> ViewModes.XemPhieu Then Return

        ' Only one detail style stays checked, like radio buttons.
        mnuKieuChiTiet.DropDownItems.OfType(Of ToolStripMenuItem)().ToList().ForEach(Sub(t) t.Checked = False)
        sender.Checked = True

        If sender Is mnuChiTietMauIn Then
            _kieuChiTietPhieu = KieuChiTiets.MauIn
        ElseIf sender Is mnuChiTietLuoiCp Then
            _kieuChiTietPhieu = KieuChiTiets.LuoiChiTiet
        End If

        ' View mode is applied again and the receipt detail reloaded so the chosen style takes
        ' effect.
        SetViewMode(ViewModes.XemPhieu)
        ReLoad(Datas.ChiTietPhieu, True)
    End Sub

#End Region

#End Region

#Region "Misc"

    Private Sub pnlHeader_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlLine2Header.Paint
        ' The arguments go left, top, right, bottom; only the top edge has width 1, giving a
        ' single silver line along the top.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    Private Sub pnlFooter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlFooter.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    Private Sub pnlNavigation_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlNavigation.Paint
        ' Draws the left and top edges only.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    Private Sub spcWrapper_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles spcWrapper.Paint, spcContent.Paint
        ' Shared by both split containers, each drawn with a top line only.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

#End Region

    Private Sub ucHanhChinh_MaKCBChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctHanhChinh.MaKCBChanged
        If _flgIgnore Then Return

        ' Loads the patient for the new MaKCB unless changes are being suppressed.
        NapBenhNhan(uctHanhChinh.MaKCB)
    End Sub

End Class
