' Handles events on the voucher form's grid, detail panel and option menus. The handlers keep the
' button row and scroll area laid out, set the voucher amount from the payout checkboxes, save
' user choices to the mIni_ settings store, and copy list selections into the current voucher row
' `_rDortalorPhieu`. Most handlers share the `_flgIgnore` guard and return early while it is set.
' Code that changes several controls sets the flag first, so their own change handlers do not run
' again.
Imports LrSystemCore.ModPrirenorSys
Imports LrHelperCore.ModThanhToan
Imports LrSystemCore.ModSystem
Imports LrSystemCore.CapsEnum
Imports LrSystemCore.ModThietLap
Imports LrHelperCore
Imports LrHelperCore.ModPrirenorHelper
Imports LrHelperCore.ModPrirenorPrint
Imports LrSystemCore

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Optional extra panel. When it is present, pnlTien_LocationChanged adds its height to the
    ''' minimum scroll height.
    ''' </summary>
    Protected WithEvents _ucHanhChinhRep As LrHelperCore.uc_HanhChinh

#Region "Grid DsPhieu"
    ''' <summary>
    ''' After a search refills the grid, moves the current cell back to the row of voucher MaThuChi
    ''' and keeps the column the user was in.
    ''' </summary>
    Private Sub grsTimPhieu_SearchingEnd(ByVal sender As Object, ByVal e As EventArgs) Handles grsTimPhieu.SearchingEnd
        ' Nothing when there is no source table or no row has a matching mathuchi.
        Dim rPhieu = If(SrcDsPhieu Is Nothing, Nothing, _
                        SrcDsPhieu.Rows.Cast(Of DataRow)().Where(Function(x) x.Field(Of Integer)("mathuchi") = (MaThuChi)).FirstOrDefault())

        ' Column to keep: the current cell's column, or dtcSoPhieu when the grid is empty, or else
        ' the first displayed column.
        Dim iCol = If(dtgDsPhieu.CurrentCell IsNot Nothing, dtgDsPhieu.CurrentCell.ColumnIndex, If(dtgDsPhieu.RowCount = 0, dtcSoPhieu.Index, dtgDsPhieu.FirstDisplayedCell.ColumnIndex))
        Dim rDrag = If(rPhieu Is Nothing, Nothing, _
                       dtgDsPhieu.Rows.Cast(Of DataGridViewRow)().Where(Function(x) x.Cells("mathuchi").Value = rPhieu("mathuchi")).FirstOrDefault)
        ' Keeps the caller's flag value, so a caller that already set `_flgIgnore` does not have
        ' it cleared here. Selection handlers fired by the CurrentCell change see the flag set and
        ' return.
        Dim flgIgnore = _flgIgnore
        If Not flgIgnore Then _flgIgnore = True
        ' When the voucher is no longer among the grid rows, the current cell is cleared.
        dtgDsPhieu.CurrentCell = If(rDrag Is Nothing, Nothing, dtgDsPhieu(iCol, rDrag.Index))
        If Not flgIgnore Then _flgIgnore = False
    End Sub
#End Region

#Region "Panel chi tiet phieu, btnLuu"
    ''' <summary>
    ''' Sizes btnLuu's margins so it sits in the space left in fpnButons by the visible buttons.
    ''' This runs only after the form is shown and while neither flag is set.
    ''' </summary>
    Private Sub pnlChiTiet_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlChiTiet.SizeChanged
        If _flgIgnore OrElse _flgTuDong Then Return
        If _flgShown Then
            Dim wButn = fpnButons.Width
            Dim wBtnThoat = btnThoat.Width + btnThoat.Margin.Left + btnThoat.Margin.Right, wBtnInPhieu = If(btnInPhieu.Visible, btnInPhieu.Width + btnInPhieu.Margin.Left + btnInPhieu.Margin.Right, 0)
            Dim wBtnInHOaDon = If(btnInCLS IsNot Nothing AndAlso btnInCLS.Visible, btnInCLS.Width + btnInCLS.Margin.Left + btnInCLS.Margin.Right, 0)
            Dim wBtnCp = If(btnInChiPhi.Visible, btnInChiPhi.Width + btnInChiPhi.Margin.Left + btnInChiPhi.Margin.Right, 0)
            Dim wBtnHoaDon = If(btnInHoaDon.Visible, btnInHoaDon.Width + btnInHoaDon.Margin.Left + btnInHoaDon.Margin.Right, 0)
            Dim wBtnThanhToan = If(btnThanhToan.Visible, btnThanhToan.Width + btnThanhToan.Margin.Left + btnThanhToan.Margin.Right, 0)
            Dim wBtnGuiDuyet = If(btnGuiDuyetHuy.Visible, btnGuiDuyetHuy.Width + btnGuiDuyetHuy.Margin.Left + btnGuiDuyetHuy.Margin.Right, 0)

            ' Free width in the button panel. For example, a 600-pixel panel with 350 pixels of
            ' visible buttons and margins leaves rLess = 250.
            Dim rLess = wButn - (wBtnThoat + wBtnInPhieu + wBtnInHOaDon + wBtnCp + wBtnHoaDon + wBtnThanhToan + wBtnGuiDuyet)
            ' The gap is a screen-coordinate distance: the point rLess inside fpnButons, minus a
            ' point 2 pixels right of pnlDortalorPhieu's right edge. If these points are at 900
            ' and 880, the gap is 20. A negative gap is raised to 0 by Math.Max below.
            Dim lElGap = 3, tElGap = 3, bElGap = 0, rElGap = If(_viewMode = Views.XemCpChuaThu, 3, fpnButons.PointToScreen(New Point(rLess, 0)).X - spcContent.Panel2.PointToScreen(New Point(pnlDortalorPhieu.Bounds.Right + 2, pnlDortalorPhieu.Bounds.Top)).X)
            Dim mrgin As New Padding(lElGap, tElGap, Math.Max(bElGap, rElGap), 3)
            ' In XemCpChuaThu mode the right margin is forced to 0, so the 3 chosen above does not
            ' apply to it.
            If _viewMode = Views.XemCpChuaThu Then mrgin.Right = 0
            ' The margin is assigned and the panel refreshed only when the margin changes, which
            ' avoids repeated layout work on every resize.
            If btnLuu.Margin <> mrgin Then btnLuu.Margin = mrgin : fpnButons.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Recomputes the form's minimum scroll size. The width is fixed at 950. The height adds both
    ''' header heights, pnlTien's top and height, and fpnExBtnCpRight's height when it is visible.
    ''' </summary>
    Private Sub pnlTien_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pnlTien.LocationChanged
        If _flgIgnore Then Return
        Dim msize As New Size(950, pnlLine1Header.Height + pnlLine2Header.Height + pnlTien.Location.Y + If(fpnExBtnCpRight.Visible, fpnExBtnCpRight.Height, 0) + pnlTien.Height)
        If _ucHanhChinhRep IsNot Nothing Then msize.Height += _ucHanhChinhRep.Height
        ' Assigns the size when AutoScroll is off or the size differs. Otherwise, if the client
        ' area is already taller than the content but the vertical bar still shows, switching
        ' AutoScroll off and on makes the form recompute its scroll bars.
        If Not (AutoScroll AndAlso AutoScrollMinSize = msize) Then
            AutoScrollMinSize = msize
        ElseIf ClientSize.Height > AutoScrollMinSize.Height AndAlso VerticalScroll.Visible Then
            AutoScroll = False : AutoScroll = True
        End If
    End Sub
    ''' <summary>
    ''' Reuses the scroll-size calculation. Nothing is passed because that handler ignores its
    ''' arguments.
    ''' </summary>
    Private Sub pnlHdDienTu_VisibleChanged(sender As Object, e As EventArgs)
        If _flgIgnore Then Return
        pnlTien_LocationChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Only one of the five payout checkboxes stays checked, except that chkChiTienCom also keeps
    ''' chkChiNgoaiVien checked. Clearing chkChiNgoaiVien also clears chkChiTienCom. The voucher
    ''' amount is then taken from the default-amount row for the chosen kind.
    ''' </summary>
    Private Sub chkChi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChiTraLai.CheckedChanged, chkChiTienCom.CheckedChanged, chkChiHoTroNgheo.CheckedChanged, chkChiNgoaiVien.CheckedChanged, chkChiHoanUng.CheckedChanged
        If Not _flgIgnore AndAlso Not IsViewMode Then
            Dim msError = ""
            ' While this flag is set, the sibling boxes unchecked below return at the top of this
            ' handler instead of recalculating.
            _flgIgnore = True
            Dim bChk = CBool(sender.Checked)
            SetPropertySameValue("Checked", False, chkChiHoanUng, chkChiHoTroNgheo, chkChiNgoaiVien, chkChiTienCom, chkChiTraLai)
            sender.Checked = bChk
            If sender Is chkChiTienCom AndAlso bChk Then
                If Not chkChiNgoaiVien.Checked Then chkChiNgoaiVien.Checked = True
            ElseIf sender Is chkChiNgoaiVien AndAlso Not bChk Then
                If chkChiTienCom.Checked Then chkChiTienCom.Checked = False
            End If
            _flgIgnore = False

            ' The amount is recalculated only for these four senders. Toggling chkChiNgoaiVien on
            ' its own skips this block and goes straight to the layout checks below.
            If sender Is chkChiHoanUng OrElse sender Is chkChiTienCom OrElse sender Is chkChiHoTroNgheo OrElse sender Is chkChiTraLai Then
                If chkChiHoanUng.Checked Then
                    If chkGomDcTong.Checked Then chkGomDcTong.Checked = False

                    ' When per-voucher hoàn ứng is on, this loads the mathuchi list of the
                    ' patient's vouchers of maloaitc 3. A load error jumps to Finalize and skips
                    ' the amount update.
                    If sdChiHoanUngTheoPhieu = 1 Then
                        Dim tbDsPhieu = DB.StoredToDatatable("spgetdsphieuthuchibn", msError, "makcb", SqlDbType.NVarChar, MaKCB, "maloaitc", SqlDbType.Int, 3)
                        If Not IsNullOrEmpty(msError) Then msError = "Lỗi khi nạp danh sách phiếu tạm thu: " + msError : GoTo Finalize
                        _dsMaThuChiTamThu = tbDsPhieu.AsEnumerable().Select(Function(dr) dr.Field(Of Integer)("mathuchi")).ToArray
                    End If

                    ' Amount is tienchihu, plus the absolute value of tiendctong if chkGomDcTong
                    ' is checked. For example, 500000 with tiendctong -20000 gives 520000.
                    TienPhieu = _tbTienMacDinh.Rows(0)("tienchihu") + If(chkGomDcTong.Checked, Math.Abs(_rDortalorPhieu!tiendctong), 0)
                ElseIf chkChiTienCom.Checked Then
                    TienPhieu = _tbTienMacDinh.Rows(0)("tiencomcl")
                ElseIf chkChiHoTroNgheo.Checked Then
                    TienPhieu = _tbTienMacDinh.Rows(0)("tienngheocl")
                ElseIf chkChiTraLai.Checked Then
                    ' With iCpChiTienTheoChiPhi = 1, the refund total comes from the detail grid.
                    ' The grid is shown if hidden, then its rows are reloaded and summed by
                    ' UpdateTongTien instead of reading the default row.
                    If iCpChiTienTheoChiPhi = 1 Then
                        If Not dtgChiTiet.Visible Then InitInterface()
                        ReLoad(Datas.ChiTietPhieu)
                        UpdateTongTien()
                    Else
                        TienPhieu = _tbTienMacDinh.Rows(0)("tientralaicl")
                    End If
                Else
                    ' With no payout box checked, the amount is chosen in this order: the absolute
                    ' tiendctong when chkGomDcTong is checked, then tienchicl when it is positive,
                    ' then the first _tbMacDinhTc row's sotien (DBNull counted as 0). If none of
                    ' these applies, TienPhieu keeps its value.
                    If chkGomDcTong.Checked Then
                        TienPhieu = Math.Abs(_rDortalorPhieu!tiendctong)
                    ElseIf _tbTienMacDinh.Rows(0)("tienchicl") > 0 Then
                        TienPhieu = _tbTienMacDinh.Rows(0)("tienchicl")
                    ElseIf _tbMacDinhTc IsNot Nothing AndAlso _tbMacDinhTc.Rows.Count > 0 Then
                        TienPhieu = CDec(IsDBNull(_tbMacDinhTc.Rows(0)("sotien"), 0))
                    End If
                    ' InitInterface is called here only while the detail grid is visible.
                    If dtgChiTiet.Visible Then InitInterface()
                End If
                SetTienBangSo(TienPhieu)
                ' Unchecking hoàn ứng discards the loaded voucher ids and clears the voucher text
                ' box.
                If Not chkChiHoanUng.Checked AndAlso sdChiHoanUngTheoPhieu = 1 Then _dsMaThuChiTamThu = {} : txtPhieuTamThu.Text = ""
            End If

            ' For ChiPhi vouchers, the layout is rebuilt when per-voucher hoàn ứng is active (box
            ' checked or the text box button still shown). It is also rebuilt when refund-by-cost
            ' is on, the refund box is unchecked and the detail grid is visible.
            If MaLoaiTc = MaLoaiTCs.ChiPhi AndAlso (sdChiHoanUngTheoPhieu = 1 AndAlso (chkChiHoanUng.Checked OrElse txtPhieuTamThu.ExButtonVisible)) Then
                InitInterface()
            ElseIf MaLoaiTc = MaLoaiTCs.ChiPhi AndAlso iCpChiTienTheoChiPhi = 1 AndAlso Not chkChiTraLai.Checked Then
                If dtgChiTiet.Visible Then InitInterface()
            End If
' Reached both by the normal path and by the GoTo on a load error. The message is shown only when
' one was set.
Finalize:
            If Not IsNullOrEmpty(msError) Then ErrorMessage(msError, "", True, True)
        End If
    End Sub

    ''' <summary>
    ''' Any state change of the payment button triggers a reload with ReLoad's default scope.
    ''' </summary>
    Private Sub btnThanhToan_StateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThanhToan.StateChanged
        ReLoad()
    End Sub
    ''' <summary>
    ''' The combo's enabled state follows the checkbox even while loading. Both values are saved
    ''' only outside loading and design mode. The combo index is stored plus one, so index 0 is
    ''' saved as "1" and no selection (-1) as "0".
    ''' </summary>
    Private Sub chkTuDongIn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTuDongIn.CheckedChanged
        cbxTuDongIn.Enabled = chkTuDongIn.Checked
        If _flgIgnore OrElse ChkDesignMode() Then Return

        mIni_.WriteString(KeyMiniCfgs.ChkTuDongIn, MIniKey) = CStr(If(chkTuDongIn.Checked, 1, 0))
        mIni_.WriteString(KeyMiniCfgs.CbxTuDongIn, MIniKey) = CStr(cbxTuDongIn.SelectedIndex + 1)
    End Sub
    Private Sub cbxTuDongIn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxTuDongIn.SelectedIndexChanged
        ' Passes chkTuDongIn as sender so both settings are written again together.
        chkTuDongIn_CheckedChanged(chkTuDongIn, Nothing)
    End Sub
    Private Sub chkTuDongXuatHD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTuDongXuatHD.CheckedChanged
        If _flgIgnore Then Return
        ' Saved as "1" or "-1", unlike the neighbouring settings, which use "1" and "0".
        mIni_.WriteString(KeyMiniCfgs.TuDongXuatHdSauLuu, MIniKey) = If(chkTuDongXuatHD.Checked, "1", "-1")
    End Sub

    Private Sub chkMacDinh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMacDinh.CheckedChanged
        If Not _flgIgnore AndAlso Not ChkDesignMode() Then
            mIni_.WriteString(KeyMiniCfgs.MacDinh, MIniKey) = CStr(If(CBool(sender.Checked), 1, 0))
        End If
    End Sub

    Private Sub chkTdTachPhieu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTdTachPhieu.CheckedChanged
        If Not _flgIgnore AndAlso Not ChkDesignMode() Then
            mIni_.WriteString(KeyMiniCfgs.ChkTdTachPhieu, MIniKey) = CStr(If(CBool(sender.Checked), 1, 0))
        End If
    End Sub
    ''' <summary>
    ''' Fills the voucher number when a txtQuyen value is chosen, in Duyet mode or when numbers are
    ''' generated on creation. In Duyet mode, reselecting the row's original maquyentc restores its
    ''' original sohoadon. Otherwise a new number is generated through ClsThanhToan.SinhSoHoaDonDb.
    ''' </summary>
    Private Sub txtQuyen_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuyen.SelectedValueChanged
        If _flgIgnore Then Return
        Dim msError As String = "", sSoHoaDon As String = ""
        If IsDBNull(txtQuyen.SelectedValue, Nothing) IsNot Nothing AndAlso (AccessFlag = AccessFlags.Duyet OrElse (iSinhSoHdTcLucThemPhieu = 1 AndAlso ChkSinhSoHD)) Then
            sSoHoaDon = If(AccessFlag <> AccessFlags.Duyet OrElse txtQuyen.SelectedValue <> _rDortalorPhieu("maquyentc", DataRowVersion.Original), _
                ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc, 0, txtQuyen.SelectedValue, iNguoiDungID_, "", msError), _
                _rDortalorPhieu("sohoadon", DataRowVersion.Original))
            If Not IsNullOrEmpty(msError) Then
                ' The error is shown and msError is reset. sSoHoaDon may then be empty, so the
                ' text box is cleared.
                ErrorMessage(msError, "", False, False) : msError = ""
            End If
        End If
        txtSoHoaDon.Text = IsNullOrEmpty(sSoHoaDon, "")
        ' The row is updated only in Duyet mode or when ChkSinhSoHD holds. An empty number is
        ' stored as DBNull, so choosing no txtQuyen value clears sohoadon.
        If AccessFlag = AccessFlags.Duyet OrElse ChkSinhSoHD Then _
            _rDortalorPhieu("sohoadon") = If(IsNullOrEmpty(sSoHoaDon), DBNull.Value, sSoHoaDon)

    End Sub
#End Region

#Region "Tab lap config"
    Private Sub mtvContent_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtvContent.SelectedPageChanged
        ' Switching pages re-runs the button margin calculation, under that handler's own guards.
        pnlChiTiet_SizeChanged(Nothing, Nothing)
    End Sub
#End Region

#Region "Tab thu"
    ''' <summary>
    ''' Saves the checkbox state as "True"/"False" and also the current cost-type selection.
    ''' mtsLoaiChiPhi_PopupClosed calls this with Nothing as sender.
    ''' </summary>
    Private Sub chkNhoMayCon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNhoMayCon.CheckedChanged
        If Not _flgIgnore AndAlso Not IsViewMode Then
            mIni_.WriteString(KeyMiniCfgs.NhoLoaiChiPhi, MIniKey) = CStr(chkNhoMayCon.Checked)
            mIni_.WriteString(KeyMiniCfgs.LoaiChiPhiThu, MIniKey) = mtsLoaiChiPhi.SelectedString
        End If

    End Sub

    Private Sub chkSauThanhToan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSauThanhToan.CheckedChanged
        ' The amount box is read-only in view mode, and for ThuTien vouchers while chkSauThanhToan
        ' is unchecked. The setting is also passed to the funding-source form if it is still open.
        txtTienBangSo.ReadOnly = IsViewMode OrElse (MaLoaiTc = MaLoaiTCs.ThuTien AndAlso Not chkSauThanhToan.Checked)
        If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.IsDisposed = False Then _frmNguonTien.SauThanhToan = chkSauThanhToan.Checked
    End Sub

    Private Sub mtsLoaiChiPhi_PopupOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtsLoaiChiPhi.PopupOpened
        ' Snapshot of the selection taken when the popup opens. PopupClosed compares against it to
        ' skip work when nothing changed.
        _mtsLoaiChiPhiBkSel = mtsLoaiChiPhi.SelectedString
    End Sub
    Private Sub mtsLoaiChiPhi_PopupClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles mtsLoaiChiPhi.PopupClosed
        If _flgIgnore OrElse IsViewMode OrElse _mtsLoaiChiPhiBkSel = mtsLoaiChiPhi.SelectedString Then Return
        ' Going between "all selected" and "none selected" also counts as no change while the
        ' previous state was all or none.
        If _flgTatCaChiPhi AndAlso (mtsLoaiChiPhi.IsSelectedAll OrElse mtsLoaiChiPhi.IsUnSelectedAll) Then Return

        ReLoad(Datas.ChiTietPhieu)
        If AccessFlag = AccessFlags.Create Then
            Dim flgGomDcTong = chkGomDcTong.Checked
            ' In Create mode the costs are applied again, which may change chkGomDcTong. When
            ' bCpNapCpThuTheoTlTach is set and some types are still selected, the earlier checkbox
            ' value is put back.
            ThuTcChiPhi(True, Nothing)
            If bCpNapCpThuTheoTlTach AndAlso Not mtsLoaiChiPhi.IsUnSelectedAll AndAlso chkGomDcTong.Checked <> flgGomDcTong Then chkGomDcTong.Checked = flgGomDcTong
        End If
        ' Saves the remember flag and the new selection.
        chkNhoMayCon_CheckedChanged(Nothing, Nothing)
        ' Recorded so the next popup close can apply the all-or-none rule above.
        _flgTatCaChiPhi = mtsLoaiChiPhi.IsSelectedAll OrElse mtsLoaiChiPhi.IsUnSelectedAll
    End Sub
#End Region

#Region "Tab chi"
    Private Sub grsTimChiTiet_SearchingEnd(ByVal sender As Object, ByVal e As EventArgs) Handles grsTimChiTiet.SearchingEnd
        If _flgIgnore Then Return
        ' After the search, the border label is reset to a height of 1.
        If _lblCpBorderRight IsNot Nothing Then _lblCpBorderRight.Height = 1
    End Sub
    Private Sub grsCpChuaThu_SearchingEnd(ByVal sender As Object, ByVal e As EventArgs) Handles grsCpChuaThu.SearchingEnd
        If _flgIgnore Then Return
        ' After the search, the border label is reset to a height of 1.
        If _lblCtBorderRight IsNot Nothing Then _lblCtBorderRight.Height = 1
    End Sub
#End Region
#Region "Lựa chọn hiển thị"
    Private Sub chkHienTatCaCp_CheckedChanged(sender As Object, e As EventArgs) Handles chkHienTatCaCp.CheckedChanged
        ' The refund-by-cost detail is loaded with laytatcachiphi = this box.
        If _flgIgnore Then Return
        ReLoad(Datas.ChiTietPhieu)
    End Sub

    Private Sub mnuChonTong_Click(sender As Object, e As EventArgs) Handles mnuChonTongChiPhi.Click, mnuChonTongSauTru.Click
        ' Both menu items share this handler. The choice is saved as an integer under the field's
        ' name in the section named after this form, even while `_flgIgnore` is set.
        _chonTongChiPhi = If(sender Is mnuChonTongSauTru, ChonTongChiPhis.TongSauTru, ChonTongChiPhis.TongChiPhi)
        mnuChonTongChiPhi.Checked = (_chonTongChiPhi = ChonTongChiPhis.TongChiPhi)
        mnuChonTongSauTru.Checked = (_chonTongChiPhi = ChonTongChiPhis.TongSauTru)
        ToolTip.SetToolTip(btnChonTongCP, CType(sender, ToolStripMenuItem).Text)
        mIni_.WriteString(GetMemberName(Function() _chonTongChiPhi), Name) = CStr(IntVal(_chonTongChiPhi))
        ' Patient amounts are reloaded only when they have already been loaded.
        If Not _flgIgnore AndAlso _rTienBN IsNot Nothing Then ReLoad(Datas.DuLieuTienBN)
    End Sub

    Private Sub mnuTraLai_Click(sender As Object, e As EventArgs) Handles mnuTraLaiTrenPhieu.Click, mnuTraLaiTrenBN.Click
        ' The refund basis is saved like the total choice above. Outside loading, the interface is
        ' rebuilt and the paid-amount handler rerun so that dependent amounts are recalculated.
        _eLoaiTienTraLai = If(sender Is mnuTraLaiTrenBN, LoaiTienTraLais.TinhTrenThucTeBnPhaiNop, LoaiTienTraLais.TinhTrenTienPhieu)
        mnuTraLaiTrenPhieu.Checked = (_eLoaiTienTraLai = LoaiTienTraLais.TinhTrenTienPhieu)
        mnuTraLaiTrenBN.Checked = (_eLoaiTienTraLai = LoaiTienTraLais.TinhTrenThucTeBnPhaiNop)
        ToolTip.SetToolTip(btnLoaiTienTl, CType(sender, ToolStripMenuItem).Text)
        mIni_.WriteString(GetMemberName(Function() _eLoaiTienTraLai), Name) = CStr(IntVal(_eLoaiTienTraLai))
        If _flgIgnore Then Return
        InitInterface()
        txtTienBnDua_TextChanged(txtTienBnDua, EventArgs.Empty)
    End Sub

    Private Sub txtHtThToan_SelectedValueChanged(sender As Object, e As EventArgs) Handles txtHtThToan.SelectedValueChanged
        If _flgIgnore OrElse _rDortalorPhieu Is Nothing OrElse IsViewMode Then Return
        ' No selection stores DBNull. The row's tienmat value is copied only when the chosen row
        ' has that column.
        _rDortalorPhieu("mahinhthuctt") = If(txtHtThToan.SelectedRow Is Nothing, DBNull.Value, txtHtThToan.SelectedValue)
        If txtHtThToan.SelectedRow IsNot Nothing AndAlso txtHtThToan.SelectedRow.Table.Columns.Contains("tienmat") Then _rDortalorPhieu("tienmat") = txtHtThToan.SelectedRow("tienmat")
    End Sub

    Private Sub txtKhoa_SelectedValueChanged(sender As Object, e As EventArgs) Handles txtKhoa.SelectedValueChanged
        If _flgIgnore OrElse _rDortalorPhieu Is Nothing OrElse IsViewMode Then Return
        ' Clearing the department stores DBNull.
        _rDortalorPhieu("makk") = If(txtKhoa.SelectedRow Is Nothing, DBNull.Value, txtKhoa.SelectedValue)
        ' The rooms offered are those of the chosen department.
        txtPhong.RowFilter = If(txtKhoa.SelectedRow Is Nothing, "", "makk = " & CInt(txtKhoa.SelectedValue))
        ' If the current room was filtered out, the first remaining room is selected.
        If txtPhong.SelectedRow Is Nothing Then txtPhong.SelectFirstValue()
    End Sub

    Private Sub txtNoiDung_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles txtNoiDung.MouseDoubleClick
        ' A double-click opens the list of preset contents.
        If Not txtNoiDung.ReadOnly Then txtNoiDung.ShowDropDown()
    End Sub
#End Region

End Class
