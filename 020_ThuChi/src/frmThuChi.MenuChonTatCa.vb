' Handles the events of this form's three grids (detail lines in dtgChiTiet, the slip list in
' dtgDsPhieu and the uncollected costs in dtgCpChuaThu), their context menus, the slip menu
' actions and the amount box. Many handlers first check the shared _flgIgnore flag and return, and
' the grouping handlers raise it while they run, so changes made in code do not re-enter them.
' Picking a slip row loads it through NapPhieu. Other handlers read MaThuChi and treat
' Integer.MinValue as no slip loaded. Bulk selection goes to the ThuTc* helpers, which get Nothing
' for the whole grid or a GridGroup for one group.
Imports CommonComponents
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reacts to edits of the amount column on data rows only, not group rows.
    ''' </summary>
    Private Sub dtgChiTiet_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dtgChiTiet.CellValueChanged
        If _flgIgnore Then Return
        If e.ColumnIndex = dtcTienChi.Index _
            AndAlso grgChiTiet.IsContentRow(e.RowIndex) Then
            ' The detail grid is bound to a DataView, so DataBoundItem is a DataRowView and edits
            ' go straight to the underlying DataRow.
            Dim rDr = CType(dtgChiTiet.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            ' Runs only when an amount is present and chitien is currently false or null. Entering
            ' an amount then ticks the row and refreshes the totals, and an already ticked row is
            ' left as it is.
            If Not IsDBNull(rDr("tienchi")) _
                AndAlso Not IsDBNull(rDr("chitien"), False) _
                Then
                rDr("chitien") = True
                UpdateTongTien()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing during search, collapse-all or group rebuild, when the current cell moves only
    ''' because the grid is being rebuilt.
    ''' </summary>
    Private Sub dtgDsPhieu_SelectionChanged(sender As Object, e As EventArgs) Handles dtgDsPhieu.SelectionChanged
        If _flgIgnore _
            OrElse grsTimPhieu.OnSearching _
            OrElse grgDsPhieu.OnCollapseAll _
            OrElse grgDsPhieu.OnBuildGroup _
            Then Return

        ' The grid row index is used as an index into SrcDsPhieu.DefaultView, which assumes the
        ' grid shows that view in the same order.
        Dim rDr As DataRow = If(dtgDsPhieu.CurrentCell Is Nothing, Nothing, SrcDsPhieu.DefaultView.Item(dtgDsPhieu.CurrentCell.RowIndex).Row)
        ' Group header rows and the slip that is already loaded do not trigger a reload.
        If rDr IsNot Nothing AndAlso (grgDsPhieu.IsGroupHeader(rDr) OrElse rDr("mathuchi") = MaThuChi) Then Return

        Dim errMsg As String = ""
        ' With no current cell, Nothing and Integer.MinValue are passed, the same marker that
        ' other handlers compare MaThuChi against.
        NapPhieu(If(rDr Is Nothing, Nothing, rDr("makcb")), If(rDr Is Nothing, Integer.MinValue, rDr("mathuchi")), errMsg)
        If Not IsNullOrEmpty(errMsg) Then ErrorMessage(errMsg, "", True, True)
    End Sub

    Private Sub dtgDsPhieu_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dtgDsPhieu.CellMouseDoubleClick
        ' Ctrl+double-click on a data row copies that row's values, as built by ToValsString, to
        ' the clipboard. Header clicks (row -1) are ignored.
        If Control.ModifierKeys = Keys.Control AndAlso e.RowIndex >= 0 Then
            Dim rCp = SrcDsPhieu?.DefaultView.Item(e.RowIndex).Row
            If rCp IsNot Nothing Then
                Clipboard.SetText(rCp.ToValsString(Nothing, False, False))
            End If
        End If
    End Sub

    Private Sub dtgDsPhieu_SizeChanged(sender As Object, e As EventArgs) Handles dtgDsPhieu.SizeChanged
        ' Narrow grids hide columns in steps. At width 210 only dtcNoiTru is hidden, and at 190
        ' both columns are hidden. The Visible checks keep the property from being set again when
        ' it already has the wanted value.
        If dtgDsPhieu.Width < 225 AndAlso dtcNoiTru.Visible Then
            dtcNoiTru.Visible = False
        ElseIf dtgDsPhieu.Width >= 225 AndAlso Not dtcNoiTru.Visible Then
            dtcNoiTru.Visible = True
        End If
        If dtgDsPhieu.Width < 200 AndAlso dtcNgayLap.Visible Then
            dtcNgayLap.Visible = False
        ElseIf dtgDsPhieu.Width >= 200 AndAlso Not dtcNgayLap.Visible Then
            dtcNgayLap.Visible = True
        End If
    End Sub

    Private Sub dtgDsPhieu_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dtgDsPhieu.RowPostPaint
        ' Draws a strike-through line across rows whose dahuy value is true. IsDBNull with a
        ' default treats null as not cancelled.
        If e.RowIndex >= 0 Then
            Dim dr As DataRow = dtgDsPhieu.Rows(e.RowIndex).DataBoundItem.Row
            If IsDBNull(dr("dahuy"), False) Then
                Dim rect As Rectangle = dtgDsPhieu.GetRowDisplayRectangle(e.RowIndex, False)
                ' Keeps the line off the row header. For example, a 500 px row with a 40 px header
                ' gives a 460 px line that starts 40 px to the right. Math.Max keeps the width
                ' from going negative on very narrow rows.
                If dtgDsPhieu.RowHeadersVisible Then
                    rect.Width = Math.Max(0, rect.Width - dtgDsPhieu.RowHeadersWidth)
                    rect.X = rect.Left + dtgDsPhieu.RowHeadersWidth
                End If
                If rect.Width > 0 Then
                    ' Integer division puts the line at the vertical middle of the row, for
                    ' example Top + 11 for a 23 px row.
                    e.Graphics.DrawLine(Pens.Black, rect.Left, rect.Top + rect.Height \ 2, rect.Right, rect.Top + rect.Height \ 2)
                End If
            End If
        End If
    End Sub

    Private Sub dtgDsPhieu_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgDsPhieu.CellFormatting
        ' Shows cancelled slips in gray and the others in black. The colour is written only when
        ' it differs, so formatting does not keep setting the cell style.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim dr As DataRow = dtgDsPhieu.Rows(e.RowIndex).DataBoundItem.Row
            Dim dahuy As Boolean = IsDBNull(dr("dahuy"), False)
            Dim style = dtgDsPhieu.Rows(e.RowIndex).Cells(e.ColumnIndex).Style
            If dahuy AndAlso style.ForeColor <> Color.Gray Then
                style.ForeColor = Color.Gray
            ElseIf Not dahuy AndAlso style.ForeColor <> Color.Black Then
                style.ForeColor = Color.Black
            End If
        End If
    End Sub

    Private Sub dtgCpChuaThu_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dtgCpChuaThu.CellFormatting
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = dtcTienBnCTh.Index Then
                Dim rDr = CType(dtgCpChuaThu.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                ' AndAlso binds tighter than OrElse, so this reads (mode 0, OR mode 2 without
                ' chkSauThanhToan, OR no row, OR group header, OR dathubn) AND amount zero.
                ' Example: mode 2, box checked, not collected, amount 0 shows 0, and the same row
                ' with dathubn true shows blank. The rDr checks come before the dathubn cast, and
                ' short-circuiting means that cast is not reached when there is no row or the row
                ' is a header.
                If (iCpThuChiPhi0Dong = 0 _
                    OrElse iCpThuChiPhi0Dong = 2 _
                    AndAlso Not chkSauThanhToan.Checked _
                    OrElse rDr Is Nothing _
                    OrElse grgCpChuaThu.IsGroupHeader(rDr) _
                    OrElse CType(rDr("dathubn"), Boolean)) _
                    AndAlso IsDBNull(e.Value, 0) = 0 _
                    Then
                    e.Value = DBNull.Value
                End If
            ElseIf e.ColumnIndex = dtcTienChCTh.Index OrElse e.ColumnIndex = dtcTienDcCTh.Index Then
                ' In the other two amount columns, zero and null are always shown as blank.
                If IsDBNull(e.Value, 0) = 0 Then
                    e.Value = DBNull.Value
                End If
            End If
        End If
    End Sub

    Private Sub cmsChiTiet_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsAction.Opening
        ' The current-group submenu needs a grouped grid and a current cell, because the group
        ' handlers below look up the group from the current cell's row.
        mnuNhomHienTai.Enabled = grgChiTiet.IsGrouped AndAlso dtgChiTiet.CurrentCell IsNot Nothing
    End Sub

    ''' <summary>
    ''' The grouping items act like radio buttons: all are unchecked, then the clicked one is
    ''' checked. _flgIgnore blocks re-entry while the check marks and the grouping change.
    ''' </summary>
    Private Sub GopNhomMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuKhongNhom.Click, mnuTheoKhoan.Click, mnuTheoPhieu.Click, mnuTheoNgay.Click, mnuTheoChiPhi.Click, mnuTheoKhoanGoiDV.Click
        If _flgIgnore Then Return
        _flgIgnore = True
        ' Cast throws if any drop-down entry is not a ToolStripMenuItem, so a separator added to
        ' mnuGopNhom would break this handler.
        mnuGopNhom.DropDownItems.Cast(Of ToolStripMenuItem).ToList.ForEach(Sub(x As ToolStripMenuItem)
                                                                               x.Checked = False
                                                                           End Sub)

        Dim groupOn As String = ""
        If sender Is mnuKhongNhom Then
            groupOn = ""
        ElseIf sender Is mnuTheoKhoan Then : groupOn = "tenkhoan"
        ElseIf sender Is mnuTheoPhieu Then : groupOn = "sophieu"
        ElseIf sender Is mnuTheoNgay Then : groupOn = "txtngay"
        ElseIf sender Is mnuTheoChiPhi Then : groupOn = "tenhh"
        ElseIf sender Is mnuTheoKhoanGoiDV Then : groupOn = "tenkhoangoi"
        End If

        ' Late-bound call on Object. It works because every sender here is a ToolStripMenuItem.
        sender.Checked = True

        ' An empty column name, from mnuKhongNhom, removes the grouping. Any other value groups
        ' the detail grid by that column.
        grgChiTiet.GroupOn = groupOn

        _flgIgnore = False
    End Sub

    Private Sub mnuChonTatCa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCa.Click
        ' Nothing as the group applies the selection to every row of the detail grid.
        ThuTcChiPhi(True, Nothing)
    End Sub

    Private Sub mnuBoChonTatCa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBoChonTatCa.Click
        ThuTcChiPhi(False, Nothing)
    End Sub

    Private Sub mnuChonTatCaTienBN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaTienBN.Click
        ' Holding Shift clears every selection first, so only the tien BN amounts stay selected
        ' instead of being added to what was already picked.
        If Control.ModifierKeys = Keys.Shift Then
            ThuTcChiPhi(False, Nothing)
        End If
        ' The call runs only when the event comes from mnuChonTatCaTienBN itself. Called with
        ' another sender, the handler performs only the Shift clear.
        If sender Is mnuChonTatCaTienBN Then
            ThuTcTienBN(True, Nothing, True)
        End If
    End Sub

    Private Sub mnuChonTatCaDC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaDC.Click
        ' Same Shift pattern: clear everything first, then select the DC amounts.
        If Control.ModifierKeys = Keys.Shift Then
            ThuTcChiPhi(False, Nothing)
        End If

        ThuTcTienDC(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaThuocBH_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaThuoBH.Click
        ' Same Shift pattern, for ThuTcThuocBH.
        If Control.ModifierKeys = Keys.Shift Then
            ThuTcChiPhi(False, Nothing)
        End If

        ThuTcThuocBH(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaNgoaiBH_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaNgoaiBH.Click
        ' Same Shift pattern, for ThuTcNgoaiBH.
        If Control.ModifierKeys = Keys.Shift Then
            ThuTcChiPhi(False, Nothing)
        End If

        ThuTcNgoaiBH(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaBNPt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaBNPt.Click
        ' Same Shift pattern, for ThuTcTienBnPt.
        If Control.ModifierKeys = Keys.Shift Then
            ThuTcChiPhi(False, Nothing)
        End If

        ThuTcTienBnPt(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaTruBNPt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaTruBNPt.Click
        ' Same Shift pattern, for ThuTcTruTienBnPt.
        If Control.ModifierKeys = Keys.Shift Then
            ThuTcChiPhi(False, Nothing)
        End If

        ThuTcTruTienBnPt(True, Nothing, True)
    End Sub

    Private Sub mnuChonTatCaGrp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaGrp.Click
        ' The group-scoped items below need a current cell to find their group, and do nothing
        ' without one.
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        ' Finds the group that contains the current row, so selection is limited to that group's
        ' detail rows.
        Dim rGrp = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)
        ThuTcChiPhi(True, rGrp)
    End Sub

    Private Sub mnuBoChonTatCaGrp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBoChonTatCaGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim rGrp = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)
        ThuTcChiPhi(False, rGrp)
    End Sub

    Private Sub mnuChonTatCaTienBNGrp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaTienBNGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim rGrp = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)
        ThuTcTienBN(True, rGrp, True)
    End Sub

    Private Sub mnuChonTatCaChenhGrp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaChenhGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim rGrp = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)
        ' Only this group menu selects the chenh amounts, through ThuTcTienCh. No whole-grid item
        ' does this.
        ThuTcTienCh(True, rGrp, True)
    End Sub

    Private Sub mnuChonTatCaTienDCGrp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaTienDCGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim rGrp = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)
        ThuTcTienDC(True, rGrp, True)
    End Sub

    Private Sub mnuChonTatCaThuocBHGrp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaThuocBHGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim rGrp = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)
        ThuTcThuocBH(True, rGrp, True)
    End Sub

    Private Sub mnuChonTatCaNgoaiBHGrp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaNgoaiBHGrp.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim rGrp = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)
        ThuTcNgoaiBH(True, rGrp, True)
    End Sub

    Private Sub mnuChonTatCaTienBNPtGr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaTienBNPtGr.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim rGrp As GridGroup = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)

        ' Unlike the other group items, the two BnPt group items support Shift. The clear is
        ' limited to this group and leaves other groups as they are.
        If Control.ModifierKeys = Keys.Shift Then
            ThuTcChiPhi(False, rGrp)
        End If

        ThuTcTienBnPt(True, rGrp, True)
    End Sub

    Private Sub mnuChonTatCaTruTienBNPtGr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaTruTienBNPtGr.Click
        If dtgChiTiet.CurrentCell Is Nothing Then Return

        Dim rGrp As GridGroup = grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentCell.RowIndex, False)

        If Control.ModifierKeys = Keys.Shift Then
            ThuTcChiPhi(False, rGrp)
        End If

        ThuTcTruTienBnPt(True, rGrp, True)
    End Sub

    Private Sub mnuDaoNguocChon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDaoNguocChon.Click
        DaoNguocChon(Nothing)
    End Sub

    Private Sub mnuDaoNguocChonGrp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDaoNguocChonGrp.Click
        ' Inverts the selection only inside the group of the current row.
        DaoNguocChon(grgChiTiet.GetGroupByGridRow(dtgChiTiet.CurrentRow.Index, False))
    End Sub

    Private Sub mnuResetThietLapCot_Click(sender As Object, e As EventArgs) Handles mnuResetThietLapCot.Click
        ' Restores the detail grid's columns from the _colBak backup.
        _colBak.ResetColumns()
        MessageBox.Show("Reset thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#Region "Danh sách phiếu"

    Private Sub GopNhomCtMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuKhongNhomCt.Click, mnuTheoKhoanCt.Click, mnuTheoPhieuCt.Click, mnuTheoNgayCt.Click, mnuTheoKhoanGoiDVCt.Click
        If _flgIgnore Then Return
        _flgIgnore = True
        mnuGopNhomCt.DropDownItems.Cast(Of ToolStripMenuItem).ToList.ForEach(Sub(x As ToolStripMenuItem)
                                                                                 x.Checked = False
                                                                             End Sub)

        Dim groupOn As String = ""
        If sender Is mnuKhongNhomCt Then
            groupOn = ""
        ElseIf sender Is mnuTheoKhoanCt Then : groupOn = "tenkhoan"
        ElseIf sender Is mnuTheoPhieuCt Then : groupOn = "sophieu"
        ElseIf sender Is mnuTheoNgayCt Then : groupOn = "txtngay"
        ElseIf sender Is mnuTheoKhoanGoiDVCt Then : groupOn = "tenkhoangoi"
        End If

        sender.Checked = True

        grgCpChuaThu.GroupOn = groupOn

        _flgIgnore = False
    End Sub

    Private Sub mnuChonTatCaCt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChonTatCaCt.Click
        ' Ticks the BN, chenh and DC check columns of the uncollected costs grid together. The
        ' next handler unticks the same three.
        expCheck.CheckAll(dtcThuBNCTh, True)
        expCheck.CheckAll(dtcThuChCTh, True)
        expCheck.CheckAll(dtcThuDcCTh, True)
    End Sub

    Private Sub mnuBoChonTatCaCt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBoChonTatCaCt.Click
        expCheck.CheckAll(dtcThuBNCTh, False)
        expCheck.CheckAll(dtcThuChCTh, False)
        expCheck.CheckAll(dtcThuDcCTh, False)
    End Sub

    Private Sub mnuResetColDtgDsPhieu_Click(sender As Object, e As EventArgs) Handles mnuResetColDtgDsPhieu.Click
        ' Also removes the saved splitter distance from the config section, so a later load does
        ' not bring back the old layout, and puts the splitter back at its backed-up distance.
        _colBakDs.ResetColumns()
        Configs.RemoveConfigKey(CfgKeys.SpliterDistance, CfgSection)
        spcContent.SplitterDistance = _bakSpliterDistance
        MessageBox.Show("Reset thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

    Private Sub cmsDortalorPhieu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsDortalorPhieu.Opening
        ' The three slip actions are enabled only while a slip is loaded.
        SetPropertySameValue("Enabled", MaThuChi <> Integer.MinValue, mnuXemAiLam, mnuXemLuuVet, mnuSuaHinhThucTT)
    End Sub

    Private Sub mnuXemAiLam_Click(sender As Object, e As EventArgs) Handles mnuXemAiLam.Click
        If _rDortalorPhieu Is Nothing Then Return
        ' When a tax staff name is present, the message shows both the slip creator and the
        ' invoice issuer. If aixuathd is null, the stored tennvthue text is shown instead of a
        ' LayAiLam lookup.
        If Not IsNullOrEmpty(_rDortalorPhieu("tennvthue")) Then
            Dim ailamth = LayAiLam(If(_rDortalorPhieu Is Nothing, "", IsNullOrEmpty(_rDortalorPhieu("ailam").ToString(), "Thông tin không tồn tại hoặc đã bị xóa.")))
            Dim msg = "*** Người lập phiếu:" & vbCrLf & ailamth
            msg &= vbCrLf & "*** Người xuất hóa đơn lên thuế:" & vbCrLf & IsNullOrEmpty(If(IsDBNull(_rDortalorPhieu("aixuathd")), _rDortalorPhieu("tennvthue").ToString(), LayAiLam(_rDortalorPhieu("aixuathd").ToString())), "Thông tin không tồn tại hoặc đã bị xóa.")
            MsgBox(msg, "Ai làm?", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
        Else
            ' With no tax staff name, only the creator details are shown. A fallback message
            ' replaces an empty ailam.
            ShowAiLam(If(_rDortalorPhieu Is Nothing, "", IsNullOrEmpty(_rDortalorPhieu("ailam").ToString(), "Thông tin không tồn tại hoặc đã bị xóa.")))
        End If

    End Sub

    Private Sub mnuXemLuuVet_Click(sender As Object, e As EventArgs) Handles mnuXemLuuVet.Click
        ' Opens the user activity log for this form's KeyLuuVet. The wait cursor is set before the
        ' modal dialog and again when it is shown, and the form is disposed after it closes.
        Dim frLuuVet = New LrHelperCore.frmLuuVetNguoiDung
        frLuuVet.TenMenu_ = KeyLuuVet
        AddHandler frLuuVet.Shown,
            Sub(osdr As Object, shownArgs As EventArgs)
                SetCursor(Cursors.WaitCursor)
            End Sub
        SetCursor(Cursors.WaitCursor)
        frLuuVet.ShowDialog(Me)
        frLuuVet.Dispose()
    End Sub

    Private Sub mnuSuaHinhThucTT_Click(sender As Object, e As EventArgs) Handles mnuSuaHinhThucTT.Click
        Dim errMsg As String = ""
        ' Both permissions are required, the general QuyenCs right and the one for editing the
        ' payment method.
        If Not (CheckQuyen(LoaiQuyen.TiepDon, QuyenCs, ChucNang.Xem, "", True, "", "", True) AndAlso CheckQuyen(LoaiQuyen.TiepDon, Quyens.CpSuaHinhThucTtThuChi, ChucNang.Xem, "", True, "", "", True)) Then Return
        If MaThuChi = Integer.MinValue Then
            errMsg = "Không có phiếu nào được nạp để sửa hình thức thanh toán."
            GoTo Done
        End If
        ' Reloads the slip status first, so KiemTraTrangThaiSuaPhieu checks the current state and
        ' not a stale one.
        ReLoad(Datas.TrangThaiPhieu)
        If Not KiemTraTrangThaiSuaPhieu(errMsg) Then
            GoTo Done
        End If

        ' Loads the payment methods for the drop-down list. Every failure from here on jumps to
        ' Done, which shows errMsg.
        Dim dtHt = DB.StoredToDatatable(ProcNames.spgetdmhinhthuctt, errMsg, "khonglayksd", SqlDbType.Bit, True)
        If Not IsNullOrEmpty(errMsg) Then GoTo Done
        Dim frInput As New frmInputExTextComboBox

        frInput.Prompt = "Chọn hình thức thanh toán mới"
        frInput.ExTextComboBox.ValueMember = "mahinhthuctt"
        frInput.ExTextComboBox.DisplayMember = "tenhinhthuctt"
        frInput.ExTextComboBox.DataSource = dtHt
        frInput.ExTextComboBox.DropDownStyle = ExTextComboBox.DropDownStyles.DropDownList
        ' Cancelling the dialog leaves errMsg empty, so Done shows nothing.
        If frInput.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then GoTo Done
        Dim rSelected = frInput.ExTextComboBox.SelectedRow

        ' Reads the thuchi row again by its key and edits that fresh copy, not the cached
        ' _rDortalorPhieu.
        Dim dtThu = DB.LayBangTheoTen(TbNames.thuchi, errMsg, "mathuchi = " & MaThuChi, False, True, "", "")
        If Not IsNullOrEmpty(errMsg) Then
            errMsg = "Lỗi khi nạp dữ liệu thu chi: " & errMsg
            GoTo Done
        End If
        ' No row means the slip is gone, and the message quotes SoPhieu.
        If dtThu.Rows.Count = 0 Then
            errMsg = "Số phiếu [" & SoPhieu & "] không tồn tại hoặc đã bị xóa."
            GoTo Done
        End If
        Dim rThu = dtThu.Rows(0)
        ' The log text is built before the row is changed, so it records the old method from
        ' _rDortalorPhieu and the new one picked in the dialog.
        Dim msg As String = "{" & MaKCB & "} Sửa hình thức thanh toán trên phiếu {" & SoPhieu & "}" & " (mathuchi = " & CType(MaThuChi, String) & ")" &
                            " từ {" & txtHtThToan.Text & "}" & " (mahinhthuctt = " & _rDortalorPhieu("mahinhthuctt").ToString() & ") sang {" &
                            rSelected("tenhinhthuctt").ToString() & "}" &
                            " (mahinhthuctt = " & rSelected("mahinhthuctt") & ")"
        rThu("mahinhthuctt") = rSelected("mahinhthuctt")
        DB.CNDatatable(dtThu, TbNames.thuchi, errMsg, True)
        ' The log line gets the outcome appended and is written whether the save succeeded or
        ' failed.
        msg += If(IsNullOrEmpty(errMsg), " thành công.", " thất bại. Lỗi: " & errMsg)
        LuuVetNguoiDung(DuLieuLV.Xoa, msg, KeyLuuVet, 0L, "")
        If Not IsNullOrEmpty(errMsg) Then
            GoTo Done
        End If

        MsgBox("Sửa thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)

        ' Reloads the slip data only after a successful save.
        ReLoad(Datas.DortalorPhieu)

Done:
        If Not IsNullOrEmpty(errMsg) Then
            ErrorMessage(errMsg, "", True, True)
        End If
    End Sub

    Private Sub txtTienBangSo_TextChanged(sender As Object, e As EventArgs) Handles txtTienBangSo.TextChanged
        ' The label shows the amount in words followed by the currency word, and is blank when the
        ' box is empty. The tooltip follows the label text so a cut-off label can still be read.
        Dim s = DocSo(txtTienBangSo.Text, False)
        s = "(" & s & If(s.LastIndexOf(" ") = s.Length - 1, "", " ") & "đồng)"
        lblTienBangChu.Text = If(String.IsNullOrEmpty(txtTienBangSo.Text), "", "(" & DocSo(txtTienBangSo.Text, False) & " đồng)")

        SetToolTipByText(ToolTip, lblTienBangChu)
    End Sub
    Private Sub txtTienBangSo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTienBangSo.Validating
        ' Skipped in view mode, while changes are being made in code, or when the box is
        ' read-only.
        If IsViewMode OrElse _flgIgnore OrElse txtTienBangSo.ReadOnly Then Return
        Dim tienNew As Decimal = Decimal.MinValue
        ' Text that does not parse is taken as 0. For example "abc" gives TienPhieu 0, and
        ' SetTienBangSo then writes that back to the box.
        If Not Decimal.TryParse(txtTienBangSo.Text, tienNew) Then tienNew = 0
        TienPhieu = tienNew
        SetTienBangSo(TienPhieu)
    End Sub

    Private Sub txtTienBangSo_SelectedValueChanged(sender As Object, e As EventArgs) Handles txtTienBangSo.SelectedValueChanged
        ' Reacts only when the drop-down is in use and something is selected. An empty selected
        ' value counts as 0.
        If Not txtTienBangSo.ShowDropDownButtonVisible Then Return
        If txtTienBangSo.SelectedValue Is Nothing Then Return
        TienPhieu = IsNullOrEmpty(txtTienBangSo.SelectedValue, 0)
        SetTienBangSo(TienPhieu)
    End Sub

End Class
