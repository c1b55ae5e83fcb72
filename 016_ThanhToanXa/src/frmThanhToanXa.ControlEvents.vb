' Event handlers for the form keep its detail grids, lookup boxes and header fields in step with
' the current voucher row. While _bFlgIgnore is raised, most handlers do nothing, so code can
' change controls without setting off reloads. _eFlgViewMode selects which of three views is shown
' and which data set ReLoad fetches. Header edits are written into _rDortalorPhieu and set
' _bFlgReloadTienIch. The first detail edit on a voucher whose id is still Integer.MinValue saves
' the header before the utility list is loaded. The paint handlers draw one-pixel separators in
' the detail grid's line colour.
Imports LrComponents
Imports LrHelpers
Imports LrSystem
Imports LrHelperCore
Imports LrSystemCore
Imports LrConnectData
Imports LrQuyen
Imports System.Windows.Forms.DataGridViewTriState
Imports LrThietLap
Imports System.Drawing

Partial Public Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When a cost row is picked in the in-cell editor, KeChiPhi fills the current detail row from
    ''' it. The editor's IgnoreTextChanging is raised before that call and lowered after it, in that
    ''' order.
    ''' </summary>
    Private Sub _exTextEditingCtr_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles _exTextEditingCtr.SelectedValueChanged

        ' Raised by code such as grsTimPhieu_SearchingEnd while it moves the selection itself.
        If _bFlgIgnore Then Exit Sub
        Dim rChiPhi As DataRow = Me._exTextEditingCtr.SelectedRow
        Dim rPhieu As DataRow = CType(dtgChiTiet.CurrentRow.DataBoundItem, DataRowView).Row
        ' Nothing to fill unless both the detail row and the picked cost row exist.
        If rPhieu Is Nothing OrElse rChiPhi Is Nothing Then Exit Sub
        With Me._exTextEditingCtr
            .IgnoreTextChanging = True
            KeChiPhi(rPhieu, rChiPhi)
            .IgnoreTextChanging = False
        End With
    End Sub


    ''' <summary>
    ''' Reacts only to typing in the dtcMaHH or dtcTenHH column. It stores that column in
    ''' _colKeChiPhi, saves the header first if the voucher has no id yet, and then loads the
    ''' utility list with NapDuLieuTienIch.
    ''' </summary>
    Private Sub _exTextEditingCtr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles _exTextEditingCtr.TextChanged

        If _bFlgIgnore OrElse
           Not {dtcMaHH.Index, dtcTenHH.Index}.Contains(dtgChiTiet.CurrentCell.ColumnIndex) Then Exit Sub

        _colKeChiPhi = dtgChiTiet.Columns(dtgChiTiet.CurrentCell.ColumnIndex)

        Dim sLoi As String = ""
        ' dtBg marks the start and dtNow is read again after the save to log elapsed time. For
        ' example, a start at 10:00:00.000 and an end at 10:00:00.350 logs 350 ms.
        Dim dtBg As Date = DateTime.Now
        Dim dtNow As Date = dtBg
        WriteLineConsole(dtNow.ToString("dd/MM/yyyy HH:mm") & " - dtgChiTiet_CurrentCellDirtyStateChanged >>>", True)

        ' Integer.MinValue marks a voucher not yet stored. The header must exist before detail
        ' lines can be costed against it.
        If MaThanhToanXa = Integer.MinValue Then
            LuuDortalorPhieu(False, False, sLoi)
            ' On a save error the handler stops here, so the utility list is never loaded for an
            ' unsaved voucher.
            If Not IsNullOrEmpty(sLoi) Then
                ErrorMessage(sLoi, "", True, True)
                Exit Sub
            End If

            ' Once the header is stored, the route and creation date are locked and the dropdown
            ' button is hidden. Both depend on the stored header.
            With Me.txtTuyenDuoi
                .ReadOnly = True
                .ShowDropDownButtonVisible = False
            End With

            Me.uctNgayLap.ReadOnly = True
        End If

        dtNow = DateTime.Now
        WriteLineConsole(dtNow.ToString("dd/MM/yyyy HH:mm") & " - dtgChiTiet_CurrentCellDirtyStateChanged <<< - " & (dtNow - dtBg).TotalMilliseconds, True)

        ' Runs on every qualifying keystroke, whether or not a save happened above.
        NapDuLieuTienIch()
        If Not IsNullOrEmpty(sLoi) Then
            ErrorMessage(sLoi, "", True, True)
        End If
    End Sub


    ''' <summary>
    ''' Enter tries to parse the typed voucher number, and Escape puts back the current SoPhieu.
    ''' Both act only when the text differs from SoPhieu. Setting e.Handled stops the key from being
    ''' processed further.
    ''' </summary>
    Private Sub txtSoPhieu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtSoPhieu.KeyDown

        If _bFlgIgnore Then Exit Sub
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = (Keys.Shift Or Keys.Enter) Then
            If txtSoPhieu.Text <> SoPhieu Then
                Dim sLoi As String = ""
                ' The Boolean result is not used here. Failure is shown only through sLoi.
                TryParseSoPhieu(txtSoPhieu.Text, sLoi)
                If Not IsNullOrEmpty(sLoi) Then ErrorMessage(sLoi, "", True, True)

                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.Escape AndAlso txtSoPhieu.Text <> SoPhieu Then
            txtSoPhieu.Text = SoPhieu

            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' When focus leaves, text that does not parse is replaced by the current SoPhieu. The error
    ''' text is dropped and e.Cancel is not set, so focus still moves on.
    ''' </summary>
    Private Sub txtSoPhieu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txtSoPhieu.Validating

        If _bFlgIgnore Then Exit Sub
        Dim sLoi As String = ""
        If Not TryParseSoPhieu(txtSoPhieu.Text, sLoi) Then
            txtSoPhieu.Text = SoPhieu
        End If
    End Sub


    ''' <summary>
    ''' Picking a voucher number writes the backing field _MaThanhToanXa directly, with
    ''' Integer.MinValue when nothing is selected. It then reloads the voucher data.
    ''' </summary>
    Private Sub txtSoPhieu_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtSoPhieu.SelectedValueChanged

        If _bFlgIgnore Then Exit Sub

        Me._MaThanhToanXa = IsNullOrEmpty(txtSoPhieu.SelectedValue, Integer.MinValue)
        ReLoad(Datas.Phieu, True)
    End Sub


    ''' <summary>
    ''' A new data source resets the right border control's height to 1 when that control exists.
    ''' </summary>
    Private Sub dtgLuoiTienIch_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dtgLuoiTienIch.DataSourceChanged

        If _ctrBorderRight IsNot Nothing Then
            _ctrBorderRight.Height = 1
        End If

    End Sub


    ''' <summary>
    ''' Moving to a utility row refreshes that item's live stock from the database. This happens
    ''' only for items whose ladichvu and khongtinhton flags are both false.
    ''' </summary>
    Private Sub dtgLuoiTienIch_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dtgLuoiTienIch.SelectionChanged

        If _bFlgIgnore Then Exit Sub
        Dim sLoi As String = ""

        If dtgLuoiTienIch.CurrentRow IsNot Nothing Then
            Dim rRow As DataRow = DefaultViewTi(dtgLuoiTienIch.CurrentRow.Index).Row
            ' CBool needs both flag columns to hold values, not DBNull.
            If rRow IsNot Nothing AndAlso Not CBool(rRow("ladichvu")) AndAlso Not CBool(rRow("khongtinhton")) Then
                ' The lookup is keyed on the item, the header date, lot, handung, unit price and
                ' the header's matuyenduoi. The stock comes back through the tonkho output
                ' parameter, which is passed in as DBNull.
                Dim aTon() As Object = duLieuLamViec_.StoredExecReturn("spgetsltonthuc", _
                                                                    sLoi, _
                                                                    New String() {"tonkho", "-1"}, _
                                                                    "mahh", SqlDbType.Int, rRow("mahh"), _
                                                                    "ngay", SqlDbType.DateTime, _rDortalorPhieu("ngay"), _
                                                                    "losx", SqlDbType.NVarChar, rRow("losx"), _
                                                                    "handung", SqlDbType.NVarChar, rRow("handung"), _
                                                                    "dongia", SqlDbType.Decimal, rRow("dongia"), _
                                                                    "makk", SqlDbType.Int, _rDortalorPhieu("matuyenduoi"), _
                                                                    "tonkho", SqlDbType.Decimal, DBNull.Value)

                If IsNullOrEmpty(sLoi) AndAlso aTon IsNot Nothing Then
                    ' The row and cell are written only when the returned stock differs from the
                    ' stored value. This avoids needless edits on every selection.
                    If aTon.Count >= 1 AndAlso Not rRow("tonkho").Equals(aTon(0)) Then
                        Const cCOL As String = "tonkho"
                        rRow(cCOL) = aTon(0)

                        ' The grid row bound to the refreshed item shows its new stock.
                        Dim dgr As DataGridViewRow = dtgLuoiTienIch.Rows.Cast(Of DataGridViewRow)().
                                                                           Where(Function(row As DataGridViewRow) DefaultViewTi(row.Index).Row Is rRow).
                                                                           FirstOrDefault()
                        If dgr IsNot Nothing Then dgr.Cells(dtcTonKho.Index).Value = aTon(0)
                    End If
                Else
                    ' An empty error together with a Nothing result still counts as a failure and
                    ' gets the fallback text.
                    sLoi = "Lỗi khi nạp lại tồi kho: " & IsNullOrEmpty(sLoi, "Dữ liệu Nothing.")
                End If
            End If
        End If
        If Not IsNullOrEmpty(sLoi) Then
            ErrorMessage(sLoi, "", True, True)
        End If

    End Sub


    ''' <summary>
    ''' Despite its name, this handler is wired to spcContent.Paint. DrawBorder takes widths in
    ''' left, top, right, bottom order, so only a 1-pixel top line is drawn.
    ''' </summary>
    Private Sub pnlDortalorPhieu_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles spcContent.Paint

        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid)
    End Sub


    Private Sub pnlFooter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles pnlFooter.Paint

        ' Draws only a 1-pixel top line.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid)
    End Sub


    ''' <summary>
    ''' Handles pnlDortalorPhieu and pnlLocTim and draws only a left line.
    ''' </summary>
    Private Sub pnlLine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles pnlDortalorPhieu.Paint, pnlLocTim.Paint

        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid)
    End Sub


    Private Sub pnlHeader_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles pnlHeader.Paint

        ' Draws only a 1-pixel top line.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid)
    End Sub


    Private Sub pnCacLoaiTien_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles pnlCacLoaiTien.Paint

        ' Draws left, top and right lines and leaves the bottom open.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid)
    End Sub


    Private Sub pnCacLoaiTienTh_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles pnlCacLoaiTienTh.Paint

        ' Draws only a 1-pixel top line.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid)
    End Sub


    Private Sub fpnTuNgayDenNgay_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles fpnTuNgayDenNgay.Paint

        ' Draws top and right lines.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 1, ButtonBorderStyle.Solid,
                                dtgChiTiet.GridColor, 0, ButtonBorderStyle.Solid)
    End Sub


    ''' <summary>
    ''' One handler serves all three radio buttons. Each branch runs only when its button is checked
    ''' and the mode differs, so the extra event raised for the button being unchecked does nothing.
    ''' In each branch the tab page is switched before InitInterface, and ReLoad comes last.
    ''' </summary>
    Private Sub rbbLapPhieu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbbLapPhieu.CheckedChanged, rbbXemPhieu.CheckedChanged, rbbXemTongHop.CheckedChanged

        If rbbLapPhieu.Checked AndAlso Me._eFlgViewMode <> Views.LapPhieu Then
            Me._eFlgViewMode = Views.LapPhieu

            If mtvContent.SelectedPage IsNot mtpThaoTacPhieu Then
                mtvContent.SelectedPage = mtpThaoTacPhieu
                mtvContent.Refresh()
            End If

            InitInterface()

            ReLoad(Datas.TatCaLapPhieu, True)
        ElseIf rbbXemPhieu.Checked AndAlso Me._eFlgViewMode <> Views.XemPhieu Then
            Me._eFlgViewMode = Views.XemPhieu
            If mtvContent.SelectedPage IsNot mtpThaoTacPhieu Then
                mtvContent.SelectedPage = mtpThaoTacPhieu
                mtvContent.Refresh()
            End If

            InitInterface()
            ' Only the voucher-viewing mode adjusts the layout and repaints before reloading.
            AdjustInterface()
            Me.Refresh()

            ReLoad(Datas.TatCaXemPhieu, True)

        ElseIf rbbXemTongHop.Checked AndAlso Me._eFlgViewMode <> Views.XemTongHop Then

            Me._eFlgViewMode = Views.XemTongHop


            If mtvContent.SelectedPage IsNot mtpXemTongHop Then
                mtvContent.SelectedPage = mtpXemTongHop
                mtvContent.Refresh()
            End If

            InitInterface()

            Dim sLoi As String = ""
            ' The summary lists are loaded once, on the first visit when mtsTuyenDuoi has no data
            ' source. The sLoi result is not shown.
            If mtsTuyenDuoi.DataSource Is Nothing Then KhoiTaoDanhMuc(sLoi)

            ReLoad(Datas.ChiPhiTongHop, True)
        End If
    End Sub

    Private Sub fpnTuNgayDenNgay_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles fpnTuNgayDenNgay.SizeChanged

    End Sub

    ''' <summary>
    ''' Wired to spcContent.SizeChanged but decides by the width of fpnTuNgayDenNgay. Below 250 it
    ''' hides the row header and date column and uses 65-pixel labels with the longer texts. At 250
    ''' or more it restores them and uses 32-pixel labels with the short texts. The &amp; marks each
    ''' label's access key.
    ''' </summary>
    Private Sub spcContent_Panel1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles spcContent.SizeChanged

        If fpnTuNgayDenNgay.Width < 250 Then
            grgDsPhieu.UseRowHeader = False
            dtcNgayLap.Visible = False
            lblTuNgay.Width = 65
            lblDenNgay.Width = lblTuNgay.Width

            lblTuNgay.Text = "&Từ ngày"
            lblDenNgay.Text = "Đế&n ngày"
        ElseIf fpnTuNgayDenNgay.Width >= 250 Then
            grgDsPhieu.UseRowHeader = True
            dtcNgayLap.Visible = True
            lblTuNgay.Width = 32
            lblDenNgay.Width = lblTuNgay.Width

            lblTuNgay.Text = "&Từ"
            lblDenNgay.Text = "Đế&n"
        End If
    End Sub


    Private Sub spcContent_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) _
        Handles spcContent.SplitterMoved

    End Sub


    ''' <summary>
    ''' The print job receives the current voucher id as mathanhtoanxa. Integer.MinValue is passed
    ''' when no voucher is stored.
    ''' </summary>
    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) _
        Handles btnInPhieu.PrintParamNeeded

        e.Params.TrySetValue("mathanhtoanxa", MaThanhToanXa, True)

    End Sub


    ''' <summary>
    ''' After a search, the list row whose sophieu equals the search text becomes current. The
    ''' column stays the same where possible.
    ''' </summary>
    Private Sub grsTimPhieu_SearchingEnd(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles grsTimPhieu.SearchingEnd

        Dim rPhieu As DataRow =
                SrcDsPhieu?.Rows.Cast(Of DataRow)().
                           Where(Function(r As DataRow) r.Item("sophieu").ToString = grsTimPhieu.Text).
                           FirstOrDefault()

        ' The column is the current cell's column if there is one, dtcSoPhieu for an empty grid,
        ' and otherwise the first displayed column.
        Dim iCurrentCol As Integer = If(dtgDsPhieu.CurrentCell IsNot Nothing, dtgDsPhieu.CurrentCell.ColumnIndex,
                                        If(dtgDsPhieu.RowCount = 0, dtcSoPhieu.Index,
                                           dtgDsPhieu.FirstDisplayedCell.ColumnIndex))

        ' Group header rows are skipped so that only voucher rows match.
        Dim dr As DataGridViewRow = If(rPhieu Is Nothing, Nothing,
                                       dtgDsPhieu.Rows.Cast(Of DataGridViewRow)().
                                                  Where(Function(row As DataGridViewRow) Not grgDsPhieu.IsGroupHeader(row) AndAlso
                                                                                         row.Cells(dtcSoPhieu.Index).Value = rPhieu.Item("sophieu").ToString).
                                                  FirstOrDefault())


        ' The prior state of _bFlgIgnore is kept, so a call made while it is already raised does
        ' not lower an outer guard.
        Dim bBefore As Boolean = _bFlgIgnore

        If Not bBefore Then _bFlgIgnore = True

        ' When no row matches, the current cell is cleared.
        dtgDsPhieu.CurrentCell = If(dr Is Nothing, Nothing, dtgDsPhieu.Rows(dr.Index).Cells(iCurrentCol))

        If Not bBefore Then _bFlgIgnore = False

    End Sub


    Private Sub uctNgay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles uctTuNgay.ValueChanged, uctDenNgay.ValueChanged

        ' The date range filters only the voucher-viewing list, so other modes ignore changes.
        If _bFlgIgnore Then Exit Sub

        If _eFlgViewMode = Views.XemPhieu Then
            ReLoad(Datas.TatCaXemPhieu, True)
        End If

    End Sub

    Private Sub grgTongHop_GroupDisplayedTextNeeded(ByVal sender As Object,
                                                    ByVal e As LrSystemCore.GridGroupTextNeededEventArgs) _
        Handles grgTongHop.GroupDisplayedTextNeeded

        ' The text must equal "sophieu, makhoan" exactly. Top-level group captions then get the
        ' first row's date, for example " - Ngày: 05/03/2024 14:30".
        If grgTongHop.GroupOn = "sophieu, makhoan" AndAlso e.GridGroup.GroupLevel = 0 Then
            e.Text &= " - Ngày: " & CDate(e.GridGroup.FirstContentRow("ngay")).ToString("dd/MM/yyyy HH:mm")
        End If

    End Sub

    Private Sub dtgTongHop_CellMouseDoubleClick(ByVal sender As Object,
                                                ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
        Handles dtgTongHop.CellMouseDoubleClick
        ' Only a plain Ctrl suppresses opening, and column and group header rows are skipped. A
        ' DBNull id becomes Integer.MinValue.
        If ModifierKeys <> Keys.Control AndAlso e.RowIndex >= 0 AndAlso Not grgTongHop.IsGroupHeader(e.RowIndex) Then
            ' The row is looked up through DefaultViewTh at the grid row index.
            Dim iPhieu As Integer = IsDBNull(DefaultViewTh(e.RowIndex).Row("mathanhtoanxa"), Integer.MinValue)
            ' Checking this button runs rbbLapPhieu_CheckedChanged, which switches to the voucher
            ' view and reloads. Only then does NapPhieu open the chosen voucher. Its sLoi is not
            ' shown.
            rbbXemPhieu.Checked = True

            Dim sLoi As String = ""
            NapPhieu(iPhieu, sLoi)
        End If
    End Sub

    Private Sub lblAiLam_LinkClicked(ByVal sender As System.Object,
                                     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lblAiLam.LinkClicked

        ' Only a stored voucher has creator data to show.
        If _rDortalorPhieu Is Nothing OrElse MaThanhToanXa = Integer.MinValue Then Exit Sub

        Dim AiLapPhieu As String = LayAiLam(_rDortalorPhieu("ailam"))

        ' "$" marks that no detail content row is current. In that case the message leaves out the
        ' cost-entry section entirely.
        Dim AiKeChiPhi As String = If(dtgChiTiet.CurrentCell IsNot Nothing AndAlso
                                      grgChiTiet.IsContentRow(dtgChiTiet.CurrentCell.RowIndex),
                                      LayAiLam(DefaultViewCt(dtgChiTiet.CurrentCell.RowIndex).Row("ailam").ToString), "$")

        MsgBox("*** Người lập phiếu: " & vbNewLine & _
               IsNullOrEmpty(AiLapPhieu, "Dữ liệu không tồn tại hoặc đã bị xóa.") & _
               vbNewLine & _
               If(AiKeChiPhi = "$", "", IsNullOrEmpty(AiKeChiPhi, "Dữ liệu không tồn tại hoặc đã bị xóa.", "*** Người kê chi phí: " & vbNewLine & AiKeChiPhi)),
               "Ai làm", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
    End Sub

    Private Sub lblAiLamTh_LinkClicked(ByVal sender As System.Object,
                                       ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lblAiLamTh.LinkClicked
        If dtgTongHop.CurrentCell Is Nothing Then Exit Sub

        ' Assumes the summary view index matches the grid row index.
        Dim rData As DataRow = DefaultViewTh(dtgTongHop.CurrentCell.RowIndex).Row

        ' For a group header row, the creator comes from the group's first content row.
        Dim AiLapPhieu As String = LayAiLam((If(grgTongHop.IsGroupHeader(rData), grgTongHop.GetGroupByRow(rData, False).FirstContentRow, rData))("ailapphieu").ToString)

        ' Cost-entry data exists only on content rows, so group headers get the "$" marker.
        Dim AiKeChiPhi As String = If(grgTongHop.IsContentRow(rData),
                                      LayAiLam(rData("ailam").ToString),
                                      "$")

        MsgBox("*** Người lập phiếu: " & vbNewLine & _
               IsNullOrEmpty(AiLapPhieu, "Dữ liệu không tồn tại hoặc đã bị xóa.") & _
               vbNewLine & _
               If(AiKeChiPhi = "$", "", IsNullOrEmpty(AiKeChiPhi, "Dữ liệu không tồn tại hoặc đã bị xóa.", "*** Người kê chi phí: " & vbNewLine & AiKeChiPhi)),
               "Ai làm", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
    End Sub

    Private Sub txtTuyenDuoi_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtTuyenDuoi.SelectedValueChanged

        ' Ignored in view modes and while _bFlgIgnore is raised. Otherwise _rDortalorPhieu must
        ' already hold a row.
        If _bFlgIgnore OrElse IsViewMode Then Exit Sub

        ' An empty selection is stored as DBNull.
        _rDortalorPhieu("matuyenduoi") = IsNullOrEmpty(txtTuyenDuoi.SelectedValue, DBNull.Value)

        ' The utility list depends on the route, so it is marked for reload.
        _bFlgReloadTienIch = True
    End Sub

    Private Sub txtDoiTuong_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtDangDieuTri.SelectedValueChanged, txtDoiTuong.SelectedValueChanged

        ' Either box changing marks the utility list for reload without writing to the header row.
        If _bFlgIgnore OrElse IsViewMode Then Exit Sub

        _bFlgReloadTienIch = True
    End Sub

    Private Sub txtTuyenDuoi_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTuyenDuoi.Validated
        ' Commits the route again when focus leaves. The handler ignores its arguments, so Nothing
        ' is passed.
        txtTuyenDuoi_SelectedValueChanged(Nothing, Nothing)
    End Sub

    Private Sub uctNgayLap_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctNgayLap.ValueChanged
        If _bFlgIgnore OrElse IsViewMode Then Exit Sub

        ' An empty date is stored as DBNull, and a reload of the utility list is flagged.
        _rDortalorPhieu("ngay") = IsNullOrEmpty(uctNgayLap.Value, DBNull.Value)

        _bFlgReloadTienIch = True
    End Sub

    Private Sub uctNgayLap_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctNgayLap.Validated
        ' Commits the date again when focus leaves, through the same path as a value change.
        uctNgayLap_ValueChanged(Nothing, Nothing)
    End Sub


End Class
