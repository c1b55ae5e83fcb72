' Event handlers for the frmThuChiKhac form. They validate amounts in the detail grid, draw silver
' borders on panels, switch between three view modes, turn filter changes into ReLoad calls with
' combined Datas flags, load the voucher picked in the list with NapPhieu, and write typed values
' into _rDortalorPhieu. Most handlers return at once while _flgIgnore is set. Code that changes
' bound data sets the flag only if it was clear and clears it only if it set it, so an outer
' caller's suppression survives. Totals are then refreshed through UpdateTongTien.
Imports System.ComponentModel
Imports LrData.ThuChi
Imports LrContraints.ThuChi
Imports LrSystemCore

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

#Region "Variables and properties"

#End Region

#Region "View events"
    ''' <summary>
    ''' Typing a valid amount into a row of the detail grid makes that row the only chosen one: it
    ''' sets sotien and chon on the row and clears both on every other chosen row of SrcChiTiet.
    ''' Clearing the cell unchooses the row. Both paths end by recomputing totals and calling
    ''' UpdateDortalorPhieu.
    ''' </summary>
    Private Sub dtgChiTietGoi_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtgChiTietGoi.CellValidating
        If IsViewMode Then Return
        ' Only the amount column is checked, and only when its editing control reports Modified,
        ' so leaving an unchanged cell does nothing.
        If e.ColumnIndex <> dtcSoTienGoi.Index OrElse (_ctrEditingSoTien Is Nothing OrElse Not _ctrEditingSoTien.Modified) Then Return

        Dim row As DataRow = dtgChiTietGoi.Rows(e.RowIndex).DataBoundItem.Row
        ' Tables without a "chon" column are left as they are.
        If Not row.Table.Columns.Contains("chon") Then
            Return
        ElseIf Not String.IsNullOrEmpty(e.FormattedValue.ToString) Then
            Dim tien As Decimal = 0
            ' Text such as "1500" is stored. Text such as "-5" or "abc" shows the error, and
            ' e.Cancel keeps the cursor in the cell; the handler still goes on to the total
            ' updates below.
            If Not Decimal.TryParse(e.FormattedValue, tien) OrElse tien < 0 Then
                ErrorMessage("Số tiền phải là số >= 0.", "", True, True)
                e.Cancel = True
            Else
                ' _flgIgnore is saved and restored, so the row edits below do not start other
                ' handlers, and an outer caller that already set the flag keeps it set.
                Dim flg As Boolean = _flgIgnore
                If Not flg Then _flgIgnore = True

                row("sotien") = tien
                row("chon") = True
                ' Example: row A is chosen with 100, and the user enters 200 on row B. B gets chon
                ' = True and sotien = 200, while A gets chon = False and sotien = DBNull.
                For Each r As DataRow In SrcChiTiet.Rows
                    If r IsNot row AndAlso r("chon") Then
                        r("chon") = False
                        r("sotien") = DBNull.Value
                    End If
                Next
                If Not flg Then _flgIgnore = False
                ' The rows were changed while handlers were suppressed, so the check state of
                ' dtcChonGoi is refreshed by hand.
                expCheck.UpdateCheckState(dtcChonGoi)
            End If
        Else
            Dim flg As Boolean = _flgIgnore
            If Not flg Then _flgIgnore = True

            row("sotien") = DBNull.Value
            row("chon") = False
            If Not flg Then _flgIgnore = False
            expCheck.UpdateCheckState(dtcChonGoi)
        End If
        UpdateTongTien()
        UpdateDortalorPhieu()
    End Sub
    ''' <summary>
    ''' The DrawBorder arguments run left, top, right, bottom, each as colour, width and style; here
    ''' only the top and bottom lines are 1 pixel wide.
    ''' </summary>
    Private Sub spcContent_Panel2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles spcContent.Panel2.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid)
    End Sub
    ''' <summary>
    ''' Only the bottom edge is drawn.
    ''' </summary>
    Private Sub _ucHanhChinh_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles _uctHanhChinh.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid)
    End Sub
    ''' <summary>
    ''' When grouping on "ngaygr", the header shows the "ngay" date of the group's first row as
    ''' dd/MM/yyyy, with a prefix that depends on MaLoaiTcKhac. A DBNull date gives the fallback
    ''' text, and any other MaLoaiTcKhac leaves e.Text unchanged.
    ''' </summary>
    Private Sub grgDsPhieu_GroupDisplayedTextNeeded(sender As Object, e As LrSystemCore.GridGroupTextNeededEventArgs) Handles grgChiTiet.GroupDisplayedTextNeeded
        If grgChiTiet.GroupOn = "ngaygr" Then

            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                e.Text = "Ngày bán: " & (If(Not IsDBNull(e.GridGroup.FirstContentRow("ngay")), CDate(e.GridGroup.FirstContentRow("ngay")).ToString("dd/MM/yyyy"), "Dữ liệu không tồn tại hoặc đã bị xóa"))
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ChiNhaThuoc Then
                e.Text = "Ngày trả: " & (If(Not IsDBNull(e.GridGroup.FirstContentRow("ngay")), CDate(e.GridGroup.FirstContentRow("ngay")).ToString("dd/MM/yyyy"), "Dữ liệu không tồn tại hoặc đã bị xóa"))
            End If
        End If
    End Sub
#End Region

#Region "Form events"
    ''' <summary>
    ''' One handler serves all three radio buttons. CheckedChanged fires for the button losing its
    ''' check as well as the one gaining it, and comparing with _viewMode makes each switch run
    ''' once. _viewMode is set before InitInterface and ReLoad so that both see the new mode.
    ''' </summary>
    Private Sub rbbLapPhieu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbLapPhieu.CheckedChanged, rbbXemPhieu.CheckedChanged, rbbXemCpChuaThu.CheckedChanged
        If rbbLapPhieu.Checked AndAlso _viewMode <> Views.LapPhieu Then
            _viewMode = Views.LapPhieu
            InitInterface()
            If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Opacity <> 1 Then _frmNguonTien.Opacity = 1
            ReLoad(Datas.TatCaLapPhieu, True)
        ElseIf rbbXemPhieu.Checked AndAlso _viewMode <> Views.XemPhieu Then
            _viewMode = Views.XemPhieu
            InitInterface()
            If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Opacity <> 1 Then _frmNguonTien.Opacity = 1
            ReLoad(Datas.TatCaXemPhieu, True)
        ElseIf rbbXemCpChuaThu.Checked AndAlso _viewMode <> Views.XemCpChuaThu Then
            _viewMode = Views.XemCpChuaThu
            InitInterface()
            ' The _frmNguonTien window is hidden through Opacity 0 in this mode and restored to 1
            ' in the other two.
            If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Opacity <> 0 Then _frmNguonTien.Opacity = 0
            ReLoad(Datas.TatCaXemPhieuChuaThu, True)
        End If
    End Sub

    ''' <summary>
    ''' Left, top and right edges are drawn; the bottom is not.
    ''' </summary>
    Private Sub fpnTuNgayDenNgay_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles fpnTuNgayDenNgay.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle,
        Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid,
        Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub
    ''' <summary>
    ''' Only the top edge is drawn.
    ''' </summary>
    Private Sub pnlFooter_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlFooter.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Only the top edge is drawn.
    ''' </summary>
    Private Sub spcContent_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles spcContent.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Only the left edge is drawn.
    ''' </summary>
    Private Sub pnlLocTim_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlLocTim.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle,
        Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Only the bottom edge is drawn.
    ''' </summary>
    Private Sub fnlConditions_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles fpnConditions.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid,
        Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid)
    End Sub

    Private Sub uctNgayLp_ValueChanged(sender As Object, e As System.EventArgs) Handles uctNgayLpTuNgay.ValueChanged, uctNgayLpDenNgay.ValueChanged
        If _flgIgnore Then Return
        ' The Datas values are combined as bit flags. Voucher details always reload. The list and
        ' SearchKind are added only while MaThuChi equals Integer.MinValue; otherwise the If gives
        ' 0, which leaves ChiTietPhieu alone.
        ReLoad(Datas.ChiTietPhieu Or If(MaThuChi = Integer.MinValue, Datas.DsPhieu Or Datas.SearchKind, 0), True)
    End Sub

    Private Sub uctNgayBanLe_ValueChanged(sender As Object, e As System.EventArgs) Handles dtpTuNgayNT.ValueChanged, dtpDenNgayNT.ValueChanged
        If _flgIgnore Then Return
        ' The retail date range reloads BanLeChuaThu in the XemCpChuaThu mode and the voucher list
        ' otherwise.
        ReLoad(If(_viewMode = Views.XemCpChuaThu, Datas.BanLeChuaThu, Datas.DsPhieu), True)
    End Sub
    Private Sub dtgDsPhieu_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles dtgDsPhieu.SelectionChanged
        If _flgIgnore OrElse grsTimPhieu.OnSearching Then Return
        ' DefaultViewDsPhieu is indexed by the grid row index, so the grid rows must follow that
        ' view's order.
        Dim r As DataRow = If(dtgDsPhieu.CurrentCell Is Nothing, Nothing, DefaultViewDsPhieu(dtgDsPhieu.CurrentCell.RowIndex).Row)

        ' Group header rows are skipped. A voucher is loaded only when its mathuchi differs from
        ' MaThuChi, so selecting the current voucher again does not reload it.
        If r IsNot Nothing AndAlso Not grgDsPhieu.IsGroupHeader(r) AndAlso r("mathuchi") <> MaThuChi Then
            NapPhieu(CInt(r("mathuchi")), "")
        End If
    End Sub
    ''' <summary>
    ''' After a search, the current voucher (MaThuChi) is found again in SrcDsPhieu, skipping
    ''' DrSearchEntire, and made the current cell in the same column. If it is no longer listed,
    ''' there is no current cell.
    ''' </summary>
    Private Sub grsTimPhieu_SearchingEnd(sender As Object, e As System.EventArgs) Handles grsTimPhieu.SearchingEnd
        If _flgIgnore Then Return
        If _lblDsBorderRight IsNot Nothing Then _lblDsBorderRight.Height = 1
        Dim r As DataRow = If(SrcDsPhieu Is Nothing, Nothing, SrcDsPhieu.Rows.Cast(Of DataRow).Where(Function(r1) r1 IsNot DrSearchEntire AndAlso r1("mathuchi") = MaThuChi).FirstOrDefault)
        ' Column choice: the current column; or dtcSoPhieu when the grid is empty; or else the
        ' first displayed column.
        Dim iIndex As Integer = If(dtgDsPhieu.CurrentCell IsNot Nothing, dtgDsPhieu.CurrentCell.ColumnIndex, If(dtgDsPhieu.RowCount = 0, dtcSoPhieu.Index, dtgDsPhieu.FirstDisplayedCell.ColumnIndex))
        Dim Row As DataGridViewRow = If(r Is Nothing, Nothing, dtgDsPhieu.Rows.Cast(Of DataGridViewRow).Where(Function(r1) r1.DataBoundItem.Row Is r).FirstOrDefault)

        Dim attachedFlg As Boolean = _flgIgnore
        ' Suppression stops the CurrentCell change from reaching dtgDsPhieu_SelectionChanged,
        ' which would otherwise call NapPhieu.
        If Not attachedFlg Then _flgIgnore = True

        dtgDsPhieu.CurrentCell = If(Row Is Nothing, Nothing, dtgDsPhieu.Rows(Row.Index).Cells(iIndex))

        If Not attachedFlg Then _flgIgnore = False
    End Sub
    Private Sub mtsLoaiPhieu_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtsLoaiPhieu.SelectedValueChanged
        If _flgIgnore Then Return
        ' The voucher-type filter reloads BanLeChuaThu in the XemCpChuaThu mode and voucher
        ' details otherwise.
        If _viewMode = Views.XemCpChuaThu Then
            ReLoad(Datas.BanLeChuaThu, True)
        Else
            ReLoad(Datas.ChiTietPhieu, True)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a patient code, brings it to a 10-character form and looks it up with the
    ''' spgettthanhchinh procedure. On success it fills name, birth date and address and links the
    ''' code to the voucher row.
    ''' </summary>
    Private Sub txtKhachHang_ExButtonClick(sender As Object, e As System.EventArgs) Handles txtKhachHang.ExButtonClick
        Dim err As String = ""
        Dim makcb As String = CommonComponents.InputHelper.InputTextBox("", "Nhập mã KCB của bệnh nhân")
        If IsNullOrEmpty(makcb) Then Return

        If makcb.Contains(" ") OrElse makcb.Contains(".") Then
            ' Example: "23 45" splits into "23" and "45"; "45".PadLeft(8, "0") gives "00000045",
            ' so the code becomes "2300000045". Only the first two pieces are used.
            Dim aMakcb As String() = makcb.Split(New String() {" ", "."}, StringSplitOptions.None)
            makcb = aMakcb(0) & aMakcb(1).PadLeft(10 - aMakcb(0).Length, "0")
        ElseIf makcb.Length < 10 Then
            ' A shorter code without separators gets the two-digit current year in front and is
            ' padded to 8 digits, so "45" becomes yy & "00000045".
            makcb = Date.Now.ToString("yy") & makcb.PadLeft(8, "0")
        End If
        Dim dtHanhChinh As DataTable = DB.StoredToDatatable(ProcNames.spgettthanhchinh, err, "makcb", SqlDbType.NVarChar, makcb)
        If Not IsNullOrEmpty(err) Then
            err = "Lỗi khi nạp thông tin hành chính: " & err
        ElseIf dtHanhChinh.Rows.Count = 0 Then
            err = "Mã KCB không hợp lệ."
        Else
            Dim dr As DataRow = dtHanhChinh.Rows(0)
            txtKhachHang.Text = CStr(dr("hoten"))
            ' Birth date and address are filled only if their controls are visible.
            If dtpNgaySinh.Visible Then dtpNgaySinh.Value = CDate(dr("ngaysinh"))
            If txtDiaChi.Visible Then txtDiaChi.Text = dr("diachi").ToString
            ' The makcb column is written only after a successful lookup.
            _rDortalorPhieu("makcb") = makcb
        End If
        If Not IsNullOrEmpty(err) Then ErrorMessage(err, "", True, True)
    End Sub

    Private Sub txtTamThuTruoc_ExButtonClick(sender As Object, e As System.EventArgs) Handles txtTamThuTruoc.ExButtonClick
        Dim err As String = ""
        Dim soPhieu As String = InputBox("Nhập số phiếu tạm thu nhà thuốc: ", "", "", -1, -1, Nothing, False, Nothing, "", "", "Đồng ý", "Bỏ qua", Nothing, Nothing, False, "", False, True, 340, False)
        If IsNullOrEmpty(soPhieu) Then Return
        ' Numbers of up to 6 characters are expanded: "123" becomes "TM" & yy & "000123".
        If soPhieu.Length <= 6 Then soPhieu = "TM" & Date.Now.ToString("yy") & soPhieu.PadLeft(6, "0")
        ' Quotes in the typed number are doubled so that they stay inside the SQL string literal
        ' of the filter.
        Dim dt As DataTable = DB.LayBangTheoTen(TbNames.thuchikhac, err, "maloaitckhac = 6 AND sophieu = '" & soPhieu.Replace("'", "''") & "'", False, True, "", "")
        If Not IsNullOrEmpty(err) Then
            err = "Lỗi khi kiểm tra phiếu tạm thu nhà thuốc: " & err
        ElseIf dt.Rows.Count = 0 Then
            err = "Số phiếu bạn nhập không hợp lệ hoặc không phải phiếu tạm thu nhà thuốc."
        Else
            Dim dr As DataRow
            dr = dt.Rows(0)
            ' The linked voucher's id and amount go into the row, and the amount and number are
            ' also cached for display and later validation.
            _rDortalorPhieu("mathuchitamthu") = dr("mathuchi")
            _rDortalorPhieu("sotientamthu") = dr("sotien")
            _tienTamThu = CDec(dr("sotien"))
            _soPhieuTamThu = dr("sophieu").ToString
            ' The number of decimals shown is iDinhDangTienTcKhac, floored at 0.
            txtTamThuTruoc.Text = FormatNumber(Round(_tienTamThu, iDinhDangTienTcKhac), Math.Max(0, iDinhDangTienTcKhac), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
            lblTamThuTruoc.Text = _txtDaTamThuDef & " (" & _soPhieuTamThu & ")"
            lblTamThuTruoc.Refresh()
            ' The total depends on the advance amount only for ThuNhaThuoc.
            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then UpdateTongTien()
        End If
        If Not IsNullOrEmpty(err) Then ErrorMessage(err, "", True, True)
    End Sub

    Private Sub txtKhachHang_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtKhachHang.TextChanged, txtTamThuTruoc.TextChanged
        If _flgIgnore Then Return
        ' Both boxes share this handler, but only a user edit of txtKhachHang unlinks a makcb that
        ' was set through the lookup.
        If Not (txtKhachHang.Modified AndAlso Not IsDBNull(_rDortalorPhieu("makcb"))) Then Return
        _rDortalorPhieu("makcb") = DBNull.Value
    End Sub

    ''' <summary>
    ''' Handles a typed advance amount, for ThuNhaThuoc only. Modified is reset at the end, so a
    ''' later Validating without edits returns early.
    ''' </summary>
    Private Sub txtTamThuTruoc_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTamThuTruoc.Validating
        If txtTamThuTruoc.ReadOnly OrElse Not txtTamThuTruoc.Modified Then Return
        If MaLoaiTcKhac <> MaLoaiTcKhacs.ThuNhaThuoc Then Return
        Dim tamThuTruoc As Decimal
        ' Empty text clears the link, but only if a voucher is linked.
        If IsNullOrEmpty(txtTamThuTruoc.Text) Then
            If Not IsDBNull(_rDortalorPhieu("mathuchitamthu")) Then
                _rDortalorPhieu("mathuchitamthu") = DBNull.Value
                _rDortalorPhieu("sotientamthu") = DBNull.Value
                _tienTamThu = 0
                _soPhieuTamThu = ""
                lblTamThuTruoc.Text = _txtDaTamThuDef
            End If
        ElseIf Not Decimal.TryParse(txtTamThuTruoc.Text, tamThuTruoc) Then
            ' Unparseable text is replaced by the last accepted amount.
            txtTamThuTruoc.Text = FormatNumber(Round(_tienTamThu, iDinhDangTienTcKhac), Math.Max(0, iDinhDangTienTcKhac), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
        Else
            _tienTamThu = tamThuTruoc
            ' A typed amount drops any voucher link, and an amount of 0 is stored as DBNull.
            _rDortalorPhieu("mathuchitamthu") = DBNull.Value
            _rDortalorPhieu("sotientamthu") = If(_tienTamThu = 0, DBNull.Value, CType(_tienTamThu, Object))
            txtTamThuTruoc.Text = FormatNumber(Round(_tienTamThu, iDinhDangTienTcKhac), Math.Max(0, iDinhDangTienTcKhac), 0, iAnSo0VoNghiaTienTrenCacCs = 0)
            lblTamThuTruoc.Text = _txtDaTamThuDef
        End If
        UpdateTongTien()
        txtTamThuTruoc.Modified = False
    End Sub

    ''' <summary>
    ''' The receipt a payment voucher refers to: the typed number, trimmed, is kept in the voucher's column named by
    ''' the box (sophieuthu); empty text clears it.
    ''' </summary>
    Private Sub txtPhieuThu_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtPhieuThu.Validating
        If _flgIgnore OrElse txtPhieuThu.ReadOnly OrElse Not txtPhieuThu.Modified OrElse _rDortalorPhieu Is Nothing Then Return
        txtPhieuThu.Text = txtPhieuThu.Text.Trim
        ' If the row's table has no column named by AccessibleName, the text is trimmed but not
        ' stored.
        If _rDortalorPhieu.Table.Columns.Contains(txtPhieuThu.AccessibleName) Then
            _rDortalorPhieu(txtPhieuThu.AccessibleName) = If(txtPhieuThu.Text = "", DBNull.Value, CObj(txtPhieuThu.Text))
        End If
        txtPhieuThu.Modified = False
    End Sub

    Private Sub mtsKhoXuat_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles mtsKhoXuat.SelectedValueChanged
        If _flgIgnore Then Return
        ' The store filter reloads BanLeChuaThu in the XemCpChuaThu mode and the voucher list
        ' otherwise.
        ReLoad(If(_viewMode = Views.XemCpChuaThu, Datas.BanLeChuaThu, Datas.DsPhieu), True)
    End Sub
    Private Sub txtLyDoTK_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles txtLyDoTK.SelectedValueChanged
        If dtgChiTietTcKhac.Visible Then
            ' Content choices are limited to rows with no reason plus those of the selected
            ' reason; for reason 3 the filter is "malydotckhac IS NULL OR malydotckhac = 3". The
            ' filter is assigned only when it changes, and only while the detail grid is visible.
            Dim rowFilter As String = "malydotckhac IS NULL" & (If(txtLyDoTK.SelectedRow IsNot Nothing, " OR malydotckhac = " & txtLyDoTK.SelectedRow("malydotckhac"), ""))
            If dtcNoiDungTcKhac.RowFilter <> rowFilter Then dtcNoiDungTcKhac.RowFilter = rowFilter
        End If
    End Sub

    Private Sub cboSS_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cboSS.SelectedValueChanged
        If _flgIgnore Then Return
        AdjustFilter()
    End Sub

    Private Sub txtSoTien_Validating(sender As System.Object, e As CancelEventArgs) Handles txtSoTien.Validating
        If _flgIgnore OrElse Not txtSoTien.Modified Then Return
        Dim s As String
        Dim tt As Decimal = _soTienLoc

        s = txtSoTien.Text
        ' Empty, unparseable or negative input keeps the previous _soTienLoc. Example: with
        ' _soTienLoc = 0, typing "abc" shows a formatted 0 and does not refilter.
        If Not String.IsNullOrEmpty(s) AndAlso Decimal.TryParse(s, tt) AndAlso tt >= 0 Then
        Else
            tt = _soTienLoc
        End If
        txtSoTien.Text = FormatNumber(Round(tt, iDinhDangTienTcKhac), Math.Max(0, iDinhDangTienTcKhac), 0, False)
        ' AdjustFilter runs only when the filter amount really changed.
        If tt <> _soTienLoc Then
            _soTienLoc = tt
            AdjustFilter()
        End If
    End Sub

#End Region

    ''' <summary>The list row that stands for "search everything", when the list has one (none is added here).</summary>
    Protected DrSearchEntire As DataRow = Nothing
End Class
