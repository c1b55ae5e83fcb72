' Form handlers cover several jobs: grouping of the cost grid, a per-row surcharge flag, row
' checking for the adjustment amount, panel borders, and a total-amount adjustment for the current
' MaKCB. Every database action follows one pattern. It collects an error text in strErr, writes an
' audit entry through LuuVetNguoiDung for both success and failure, calls ReLoad with the matching
' Datas section, and shows one ErrorMessage at the end. The shared _flgIgnore flag is raised while
' data is being loaded, so filter and check handlers fired by that load return early. MaKCB
' identifies the record every query and save works on.
Imports System.Data.SqlDbType
Imports System.Drawing.Drawing2D
Imports CommonComponents
Imports LrComponents
Imports LrConnectData
Imports LrHelperCore
Imports LrQuyen
Imports LrSystemCore

Partial Public Class frmThanhToanBHYTTuNhan
    Inherits System.Windows.Forms.Form

#Region "Khai báo hằng, biến"

#End Region


#Region "Xử lý thiết lập cột"
    ''' <summary>
    ''' One handler serves four menu items. It tells them apart by reference and sets the grid's
    ''' grouping key (GroupOn) and the column shown for each group (DisplayOn). The two can differ:
    ''' grouping is on makhoan but tenkhoan is displayed, and grouping is on ngaygr but txtngay is
    ''' displayed.
    ''' </summary>
    Private Sub mnuGopNhom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKhongGopNhom.Click, _
        mnuNhomTheoKhoan.Click, mnuNhomSoPhieu.Click, mnuNhomTheoNgay.Click

        ' Every item is unchecked first, so only the clicked item ends up checked. Cast throws
        ' InvalidCastException if the dropdown ever holds something other than a
        ' ToolStripMenuItem, such as a separator.
        mnuGopNhom.DropDownItems.Cast(Of ToolStripMenuItem).ToList.ForEach(Sub(r As ToolStripMenuItem) r.Checked = False)

        If sender Is mnuKhongGopNhom Then
            ' Both keys are set to empty strings for the no-grouping choice.
            grgChiPhi.GroupOn = ""
            grgChiPhi.DisplayOn = ""
            mnuKhongGopNhom.Checked = True

        ElseIf sender Is mnuNhomTheoKhoan Then
            grgChiPhi.GroupOn = "makhoan"
            grgChiPhi.DisplayOn = "tenkhoan"
            mnuNhomTheoKhoan.Checked = True

        ElseIf sender Is mnuNhomSoPhieu Then
            grgChiPhi.GroupOn = "sophieu"
            grgChiPhi.DisplayOn = "sophieu"
            mnuNhomSoPhieu.Checked = True

        ElseIf sender Is mnuNhomTheoNgay Then
            grgChiPhi.GroupOn = "ngaygr"
            grgChiPhi.DisplayOn = "txtngay"
            mnuNhomTheoNgay.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Before the submenu opens, its check marks are synced to the current row's tlcophuthu value.
    ''' OfType skips non-menu items, unlike the Cast used for the grouping menu. With no current
    ''' row, all three items stay unchecked.
    ''' </summary>
    Private Sub mnuTlCoPhuThu_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTlCoPhuThu.DropDownOpening
        mnuTlCoPhuThu.DropDownItems.OfType(Of ToolStripMenuItem).ToList.ForEach(Sub(r As ToolStripMenuItem) r.Checked = False)

        ' CurrentRow is Nothing when the grid has no rows. CType throws if the bound item is not a
        ' DataRowView.
        Dim drData As DataRow = If(dtgChiPhi.CurrentRow Is Nothing, Nothing, CType(dtgChiPhi.CurrentRow.DataBoundItem, DataRowView).Row)

        If drData Is Nothing Then
            Exit Sub
        End If

        ' Equals on the boxed cell value distinguishes three states. True and False pick the first
        ' two items. DBNull equals neither, so it falls through to mnuPhuThuTheoDm.
        If drData("tlcophuthu").Equals(True) Then
            mnuCoPhuThu.Checked = True
        ElseIf drData("tlcophuthu").Equals(False) Then
            mnuKhongCoPhuThu.Checked = True
        Else
            mnuPhuThuTheoDm.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Both permission checks must pass. The row's detail is then re-read from the database instead
    ''' of trusting the grid copy. The handler checks that the row still exists and that dathu is
    ''' false before changing tlcophuthu. It saves, recalculates the surcharge, logs, and reloads
    ''' the cost grid.
    ''' </summary>
    Private Sub mnuTlPhuThu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCoPhuThu.Click, _
        mnuKhongCoPhuThu.Click, mnuPhuThuTheoDm.Click
        ' OrElse skips the second permission check when the first already fails.
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.VienPhi, Quyens.CsDieuChinh, ChucNang.sua, "", True, "", "", True) OrElse _
            Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.VienPhi, Quyens.CpTlCoPhuThu, ChucNang.sua, "", True, "", "", True) Then
            Exit Sub
        End If

        Dim strErr As String = ""
        ' Checks are cleared before the outcome is known. On failure no item stays checked until
        ' the next DropDownOpening re-syncs them.
        mnuTlCoPhuThu.DropDownItems.OfType(Of ToolStripMenuItem).ToList.ForEach(Sub(r As ToolStripMenuItem) r.Checked = False)

        'Lấy data grid
        Dim drData As DataRow = If(dtgChiPhi.CurrentRow Is Nothing, Nothing, CType(dtgChiPhi.CurrentRow.DataBoundItem, DataRowView).Row)
        ' With no selected row nothing happens and no message is shown.
        If drData IsNot Nothing Then
            'Lấy dự liệu chi tiết
            Dim dtbChiTiet As DataTable = DB.StoredToDatatable("spgetchiphibntinhtien", strErr, "makcb", SqlDbType.NVarChar, MaKCB, "mathanhtoanct", SqlDbType.BigInt, drData("mathanhtoanct"))

            ' The checks run in order: a load error first, then a missing row, then dathu. Only
            ' the first problem found is reported.
            If Not strErr.IsNullOrEmpty() Then
                strErr = "Lỗi khi nạp dữ liệu: " & strErr

            ElseIf dtbChiTiet.Rows.Count = 0 Then
                strErr = "Chi phí không tồn tại hoặc đã bị xóa."
            ElseIf CBool(dtbChiTiet.Rows(0)("dathu")) Then
                strErr = "Chi phí đã phát sinh tiền thu, bạn không thể sửa thiết lập có phụ thu."
            Else
                ' The third menu item writes DBNull. This is the same state DropDownOpening maps
                ' back to mnuPhuThuTheoDm.
                If sender Is mnuCoPhuThu Then
                    dtbChiTiet.Rows(0)("tlcophuthu") = True
                ElseIf sender Is mnuKhongCoPhuThu Then
                    dtbChiTiet.Rows(0)("tlcophuthu") = False
                Else
                    dtbChiTiet.Rows(0)("tlcophuthu") = System.DBNull.Value
                End If

                Dim strErrLuu As String = ""
                ' The audit text is built before saving from the row's identifying columns and the
                ' clicked item's caption. The outcome is appended later.
                Dim strContent As String = "{" & MaKCB & "} Sửa thiết lập tiền phụ thu trên chi phí [" & drData("tenhh") & "] (mahh: " & drData("mahh") & "; maview: " & drData("maview") & "; mathanhtoan: " & drData("mathanhtoan") & "; mathanhtoanct: " & drData("mathanhtoanct") & ") thành [" & sender.Text & "]"
                ' strErrLuu is the error output of the save here.
                DB.CNDatatable(dtbChiTiet, TbNames.thanhtoanct, strErrLuu, True)

                If Not strErrLuu.IsNullOrEmpty() Then
                    strErrLuu = "Lỗi khi lưu dữ liệu: " & strErrLuu
                End If

                ' The recalculation runs only after a successful save. Its error reuses strErrLuu,
                ' so a failed recalculation is logged and reported as a failure even though the
                ' flag was already saved.
                If strErrLuu.IsNullOrEmpty() Then
                    Dim dtbTienPhuThu As DataTable = DB.StoredToDatatable("sptamtinhtiendc", strErrLuu, "mathanhtoanct", SqlDbType.BigInt, drData("mathanhtoanct"), "loaitien", SqlDbType.Int, MaLoaiDcs.BHYTTuNhanTra.IntVal)
                    If Not strErrLuu.IsNullOrEmpty() Then
                        strErrLuu = "Lỗi khi tính lại tiền phụ thu: " & strErrLuu
                    End If

                End If

                strContent = strContent & If(strErrLuu.IsNullOrEmpty, " thành công.", " thất bại. Lỗi: " & strErrLuu)
                ' The audit entry is written whether the save succeeded or failed.
                LuuVetNguoiDung(DuLieuLV.ChinhSua, strContent, "", 0, "")

                If Not strErrLuu.IsNullOrEmpty() Then
                    strErr = strErrLuu
                Else
                    ' The item is checked and the grid reloaded only when both the save and the
                    ' recalculation succeeded.
                    sender.Checked = True
                    ReLoad(Datas.ChiPhi)
                End If

            End If

        End If

        If Not strErr.IsNullOrEmpty() Then
            ErrorMessage(strErr, "", True, True)
        End If


    End Sub

    ''' <summary>
    ''' Explains whether the selected row can take an adjustment. It reuses ChkCoTheThaoTac, which
    ''' writes its refusal reason into strErr. An empty reason with a True result gives the
    ''' confirmation message instead.
    ''' </summary>
    Private Sub mnuTaiSaoKhongTheDC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaiSaoKhongTheDC.Click
        Dim strErr As String = ""

        If dtgChiPhi.CurrentRow Is Nothing Then
            strErr = "Không có chi phí nào được chọn để xem."
        Else
            Dim rDong As DataRow = CType(dtgChiPhi.CurrentRow.DataBoundItem, DataRowView).Row
            If ChkCoTheThaoTac(rDong, strErr) Then
                MsgBox("Bạn có thể nhập tiền BHYT tư nhân trả trên chi phí này.", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If

        End If

        If Not strErr.IsNullOrEmpty() Then
            ErrorMessage(strErr, "", True, True)
        End If

    End Sub

    Private Sub mnuResetThietLapCot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetThietLapCot.Click
        ' Restores the grid's saved column layout through the _colBak object.
        _colBak.ResetColumns()
        MessageBox.Show("Reset thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region


    Private Sub btnInPhieu_PrintParamNeeded(ByVal sender As System.Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        ' Supplies the current MaKCB as the makcb print parameter. The True argument is passed
        ' through to TrySetValue.
        e.Params.TrySetValue("makcb", MaKCB, True)
    End Sub

    Private Sub expCheck_RowCanCheckNeeded(ByVal sender As Object, ByVal e As LrSystemCore.DataRowActivedEventAgrs) Handles expCheck.RowCanCheckNeeded
        ' Uses the same rule as mnuTaiSaoKhongTheDC to decide whether a row may be checked. The
        ' reason text is discarded here.
        e.Actived = ChkCoTheThaoTac(e.DataRow, "")
    End Sub

    Private Sub expCheck_RowCheckChanged(ByVal sender As Object, ByVal e As LrSystemCore.RowCheckChangeEventArgs) Handles expCheck.RowCheckChanged
        ' Skipped while data is loading, so rows restored from the database keep their stored
        ' values.
        If _flgIgnore Then
            Exit Sub
        End If

        Dim r As DataRow = e.DataRow

        ' Checking a row sets full coverage from tongtienbntt. For example, a total of 250000
        ' gives phantramdc and phantramabs 100, tientunhan -250000 and tientunhanabs 250000. The
        ' amount is stored negative, like sotien in the total-amount path.
        If CBool(r("chon")) Then
            Dim decTongTien As Decimal = CDec(IsDbNull(r("tongtienbntt"), 0))
            ' A zero or empty total leaves the row untouched, with nothing filled in.
            If decTongTien = 0 Then
                Exit Sub
            End If

            r("phantramdc") = 100
            r("phantramabs") = 100
            r("tientunhan") = decTongTien * -1
            r("tientunhanabs") = Math.Abs(decTongTien)

            ' If the amount cell is open in an editor, RefreshEdit reloads it. Otherwise the
            ' editor would keep showing the old value and could write it back.
            If dtgChiPhi.EditingControl IsNot Nothing AndAlso _
                dtgChiPhi.CurrentCell.ColumnIndex = dtcSoTienDC.Index Then
                dtgChiPhi.RefreshEdit()
            End If

        Else
            ' Unchecking clears the six adjustment columns. Each one is written only when it is
            ' not already DBNull, so empty cells are left alone.
            If Not r("phantramdc").Equals(System.DBNull.Value) Then
                r("phantramdc") = System.DBNull.Value
            End If
            If Not r("phantramabs").Equals(System.DBNull.Value) Then
                r("phantramabs") = System.DBNull.Value
            End If
            If Not r("tientunhan").Equals(System.DBNull.Value) Then
                r("tientunhan") = System.DBNull.Value
            End If
            If Not r("tientunhanabs").Equals(System.DBNull.Value) Then
                r("tientunhanabs") = System.DBNull.Value
            End If

            If Not r("malydodc").Equals(System.DBNull.Value) Then
                r("malydodc") = System.DBNull.Value
            End If
            If Not r("ghichu").Equals(System.DBNull.Value) Then
                r("ghichu") = System.DBNull.Value
            End If
        End If
    End Sub


#Region "Vẽ đường Kẻ"

    Private Sub pnlFooter_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlFooter.Paint, fpnTienBN.Paint
        ' DrawBorder takes left, top, right and bottom edges in that order. Here only a 1-pixel
        ' top line is drawn. The three handlers below draw only a bottom line.
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)

    End Sub

    Private Sub pnlBHTuNhan_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlBHTuNhan.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid)
    End Sub

    Private Sub pnlTienCoDinh_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTienCoDinh.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid)

    End Sub

    Private Sub pnlHanhChinh_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlHanhChinh.Paint
        ControlPaint.DrawBorder(e.Graphics, sender.ClientRectangle, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 1, ButtonBorderStyle.Solid)

    End Sub


#End Region

    Private Sub ucHanhChinh_MaKCBChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctHanhChinh.MaKCBChanged
        ' Ignored during an outer load so a chained reload does not start inside it.
        If _flgIgnore Then
            Exit Sub
        End If

        ' The previous flag value is kept so the flag is cleared only if this handler raised it.
        ' Handlers fired by DoGetData, such as the filter and check handlers, therefore return
        ' early.
        Dim flgIgnore As Boolean = _flgIgnore
        If Not flgIgnore Then
            _flgIgnore = True
        End If

        Dim strErr As String = ""
        DoGetData(uctHanhChinh.MaKCB, Datas.TrangThaiBN, True, strErr)

        If Not flgIgnore Then
            _flgIgnore = False
        End If

        If Not strErr.IsNullOrEmpty() Then
            ErrorMessage(strErr, "", True, True)
        End If

        ' Runs even when loading failed, so the interface reflects whatever state was loaded.
        InitInterface()

    End Sub


    Private Sub lblAiLam_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' Opens the audit history for KeyLuuVet. ShowLuuVetNguoiDung runs once the dialog is
        ' shown. A form shown with ShowDialog is not disposed on close, hence the explicit
        ' Dispose.
        Dim dlgLuuVet As New frmLuuVetNguoiDung()
        dlgLuuVet.TenMenu_ = KeyLuuVet

        AddHandler dlgLuuVet.Shown, AddressOf ShowLuuVetNguoiDung

        SetCursor(Cursors.WaitCursor)
        dlgLuuVet.ShowDialog(Me)
        dlgLuuVet.Dispose()
    End Sub

    Private Sub txtSoPhieu_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoPhieu.SelectedValueChanged
        If _flgIgnore Then
            Exit Sub
        End If

        ' Changing the slip number only re-filters the loaded data; nothing is fetched from the
        ' database.
        AdjustFilter()

    End Sub

    Private Sub btnInPhieu_PrePrintAll(ByVal sender As Object, ByVal e As LrHelperCore.PrePrintAllEventArgs)
        ' Printing all slips is cancelled unless the user holds both the edit right and the print
        ' right for QuyenCS.
        If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.sua, "", True, "", "", True) OrElse _
            Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.inphieubhxhtutra, "", True, "", "", True) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub mtsKhoa_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtsPhong.SelectedValueChanged, mtsDonEvrofen.SelectedValueChanged, _
        mtsKhoa.SelectedValueChanged, mtsKhoan.SelectedValueChanged, mtsLoaiDichVu.SelectedValueChanged
        If _flgIgnore Then
            Exit Sub
        End If

        ' All five filter controls share one refresh through AdjustFilter.
        AdjustFilter()
    End Sub

    ''' <summary>
    ''' Toggles a fixed total-amount adjustment for the patient. When the box is unchecked, it asks
    ''' for an amount and creates or updates the total row. When it is checked, it deletes the total
    ''' rows after confirmation. Both paths recalculate the bill with TinhTienBN and reload the
    ''' section.
    ''' </summary>
    Private Sub chkThanhToanTong_MouseClick(sender As Object, e As MouseEventArgs) Handles chkThanhToanTong.MouseClick
        Dim strErr As String = ""

        If MaKCB.IsNullOrEmpty Then
            strErr = "Không có bệnh nhân nào được chọn để thực hiện tác vụ."
        Else
            If Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.sua, "", True, "", "", True) OrElse _
                Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.thayDoiThanhToanTong, "", True, "", "", True) Then

                Exit Sub
            End If

            ' The patient status is reloaded first, so DaThanhToan reflects the database and not a
            ' stale copy. If the reload fails, the handler jumps to LogExit.
            If Not ReLoad(Datas.TrangThaiBN) Then
                GoTo LogExit
            End If
            If StInfo.DaThanhToan Then
                strErr = "Bệnh nhân đã thanh toán ra viện, bạn không thể thực hiện tác vụ này"

            Else
                If Not chkThanhToanTong.Checked Then
                    ' Per-detail rows (mathanhtoanct not null) and the total row (mathanhtoanct
                    ' null) are mutually exclusive. Any detail row blocks the total mode.
                    Dim dtbDieuChinh As DataTable = DB.LayBangTheoTen(TbNames.dieuchinh, strErr, "makcb = '" & MaKCB.Replace("'", "''") & "' AND maloaidc = 6 AND mathanhtoanct IS NOT NULL", False, True, "", "")
                    If Not strErr.IsNullOrEmpty() Then
                        strErr = "Lỗi khi nạp dữ liệu thanh toán BH tư nhân theo chi tiết: " & strErr
                    ElseIf dtbDieuChinh.Rows.Count > 0 Then
                        strErr = "Bệnh nhân đã được đánh dấu thanh toán BHYT theo chi tiết." & vbCrLf & "Xin vui lòng xóa tất cả đánh dấu thanh toán BHYT theo chi tiết trước khi thực hiện tác vụ này."
                    Else
                        Dim dlgResult As DialogResult = DialogResult.None
                        Dim strInput As String = InputHelper.InputTextBox("", "Nhập số tiền cố định BHYT tư nhân thanh toán", "", Me, dlgResult)
                        ' Cancelling the input or leaving it empty ends quietly, with no error.
                        If dlgResult = Windows.Forms.DialogResult.OK AndAlso Not strInput.IsNullOrEmpty Then
                            Dim decTien As Decimal = 0
                            ' TryParse uses the current culture. For example, "1500000" is
                            ' accepted and later stored as sotien -1500000, while "0", "-5" and
                            ' "abc" are rejected.
                            If Not Decimal.TryParse(strInput, decTien) OrElse decTien <= 0 Then
                                strErr = "Số tiền cố định BHYT thanh toán phải là số > 0."
                            Else
                                Dim dtbDieuChinhTong As DataTable = DB.LayBangTheoTen(TbNames.dieuchinh, strErr, "makcb = '" & MaKCB.Replace("'", "''") & "' AND maloaidc = 6 AND mathanhtoanct IS NULL", False, True, "", "")
                                If Not strErr.IsNullOrEmpty() Then
                                    strErr = "Lỗi khi nạp dữ liệu thanh toán BH tư nhân theo tổng tiền: " & strErr
                                Else
                                    Dim drDieuChinh As DataRow = Nothing
                                    ' A new row is built only when the patient has no total row
                                    ' yet. If one already exists, its amount is replaced with
                                    ' the entered one.
                                    If dtbDieuChinhTong.Rows.Count = 0 Then
                                        drDieuChinh = dtbDieuChinhTong.NewRow()
                                        ' If key generation fails, the handler jumps to LogExit
                                        ' before anything is saved.
                                        drDieuChinh("madieuchinh") = fSinhMa(TbNames.dieuchinh, "madieuchinh", "", "", "", False, False, strErr, "")
                                        If Not strErr.IsNullOrEmpty() Then
                                            strErr = "Lỗi khi sinh mã trên bảng dieuchinh: " & strErr
                                            GoTo LogExit
                                        End If
                                        drDieuChinh("makcb") = MaKCB
                                        ' ct is the registration date formatted as two-digit year
                                        ' then two-digit month, stored as an integer.
                                        drDieuChinh("ct") = CInt(StInfo.NgayDangKy.ToString("yyMM"))
                                        drDieuChinh("maloaidc") = MaLoaiDcs.BHYTTuNhanTra.IntVal
                                        drDieuChinh("ghichu") = "(Thanh toán BHYT theo tổng tiền)"
                                        drDieuChinh("ailam") = AiLam()
                                        drDieuChinh("sotien") = -1 * decTien

                                        dtbDieuChinhTong.Rows.Add(drDieuChinh)
                                    Else
                                        drDieuChinh = dtbDieuChinhTong.Rows(0)
                                        drDieuChinh("sotien") = -1 * decTien
                                    End If

                                    ' The audit entry records either outcome. Only a successful
                                    ' save goes on to recalculation.
                                    DB.CNDatatable(dtbDieuChinhTong, TbNames.dieuchinh, strErr, True)
                                    Dim strContent As String = "{" & MaKCB & "} Thiết lập số tiền BHYT tư nhân thanh toán theo tổng tiền cho bệnh nhân " & MaKCB & " " & If(strErr.IsNullOrEmpty(), "thành công!", "thất bại. Lỗi: " & strErr)
                                    LuuVetNguoiDung(DuLieuLV.ChinhSua, strContent, KeyLuuVet, 0, "")

                                    If Not strErr.IsNullOrEmpty Then
                                        strErr = "Lỗi khi thiết lập tiền BHYT tư nhân thanh toán theo tổng tiền: " & strErr
                                    Else
                                        Dim strErrTinhTien As String = ""
                                        ' A recalculation error is shown on its own. The success
                                        ' message still follows, because the adjustment itself was
                                        ' saved.
                                        ClsThanhToan.TinhTienBN(MaKCB, TinhTienBNOptions.Tt, strErrTinhTien, Nothing)
                                        If Not strErrTinhTien.IsNullOrEmpty Then
                                            ErrorMessage(strErrTinhTien, "", True, True)
                                        End If
                                        MsgBox("Thực hiện thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
                                        ReLoad(Datas.ThanhToanTongBHYTTuNhan)

                                    End If

                                End If

                            End If
                        End If
                    End If
                Else
                    If MsgBox("Bạn có chắc chắn muốn bỏ tiền BHYT tư nhân thanh toán theo tổng tiền cho bệnh nhân?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
                        ' Every matching total row is loaded, so all of them are removed if more
                        ' than one exists.
                        Dim dtbDieuChinh As DataTable = DB.LayBangTheoTen(TbNames.dieuchinh, strErr, "makcb = '" & MaKCB.Replace("'", "''") & "' AND maloaidc = 6 AND mathanhtoanct IS NULL", False, True, "", "")
                        If Not strErr.IsNullOrEmpty() Then
                            strErr = "Lỗi khi nạp dữ liệu thanh toán BH tư nhân theo tổng tiền: " & strErr
                        ElseIf dtbDieuChinh.Rows.Count = 0 Then
                            strErr = "Bệnh nhân chưa được thiết lập thanh toán BHYT theo tổng tiền hoặc đã bỏ xác nhận trước đó." & vbCrLf & "Xin vui lòng kiểm tra lại."
                        Else
                            For Each drCur As DataRow In dtbDieuChinh.Rows
                                ' Delete only marks each row. CNDatatable then sends the deletions
                                ' to the dieuchinh table.
                                drCur.Delete()
                            Next

                            DB.CNDatatable(dtbDieuChinh, TbNames.dieuchinh, strErr, True)
                            Dim strContent As String = "{" & MaKCB & "} Bỏ thiết lập số tiền BHYT tư nhân thanh toán theo tổng tiền cho bệnh nhân " & MaKCB & " " & If(strErr.IsNullOrEmpty(), "thành công!", "thất bại. Lỗi: " & strErr)
                            LuuVetNguoiDung(DuLieuLV.ChinhSua, strContent, KeyLuuVet, 0, "")

                            If Not strErr.IsNullOrEmpty Then
                                strErr = "Lỗi khi thiết lập tiền BHYT tư nhân thanh toán theo tổng tiền: " & strErr
                            Else
                                Dim strErrTinhTien As String = ""
                                ClsThanhToan.TinhTienBN(MaKCB, TinhTienBNOptions.Tt, strErrTinhTien, Nothing)
                                If Not strErrTinhTien.IsNullOrEmpty Then
                                    ErrorMessage(strErrTinhTien, "", True, True)
                                End If
                                MsgBox("Thực hiện thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing, 0)
                                ReLoad(Datas.ThanhToanTongBHYTTuNhan)
                            End If
                        End If
                    End If
                End If
            End If
        End If
' Shared exit point for the error paths. It shows the error and reloads the total section so the
' screen matches the database. InitInterface then refreshes the controls.
LogExit:
        If Not strErr.IsNullOrEmpty Then
            ErrorMessage(strErr, "", True, True)
            ReLoad(Datas.ThanhToanTongBHYTTuNhan)
        End If

        InitInterface()

    End Sub

End Class
