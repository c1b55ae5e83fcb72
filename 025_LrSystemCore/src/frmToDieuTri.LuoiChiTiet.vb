' Handles date edits and staff choice on the treatment-order form, along with the drug/service
' toggle and grid cosmetics that drive the order detail grid. ptbSuaNgay_Click changes the date of
' the current order row, oDrDortalor_. It runs permission, status, attendance, QuariMex,
' stock-book and data checks, then saves through UpdThanhToan and refreshes cboSoPhieu. bDangNap_
' is the shared loading flag: it is raised around source reloads so that handlers such as
' txtMaNV_ValueChanging and chkKeThuoc_CheckedChanged skip their work. txtNgay drives chkNgoaiGio,
' the QuariMex selection and the execution time txtNgayTHYL.
Imports System.Reflection
Imports LrHelperCore

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region " "
    Private Sub ptbSuaNgay_Click(sender As Object, e As EventArgs) Handles ptbSuaNgay.Click
        Me.Cursor = Cursors.WaitCursor
        ' Every early exit jumps to Thoat so the wait cursor is always restored; a jump from
        ' inside the Using block still disposes the dialog.
        If CoQuyen(ChucNang.ThayDoi, "") = False Then GoTo Thoat
        If ModHieuHel.TrangThai(LrMaKcb, ucHC.LrMaDoiTuong) Then GoTo Thoat
        Using frmNhapNgay As New frmNhapGiaTri("Sửa ngày xuất tủ trực", NhapGiaTri.xLichNgayDenNgay, "Ngày y lệnh: ", txtNgay.Value, ,,, , , True, "ToDieuTriSuaNgay")
        If frmNhapNgay.ShowDialog(Me) = DialogResult.OK Then
            ' The chosen date may not be later than the execution date txtNgayTHYL, so equal dates
            ' pass.
            If frmNhapNgay.GiaTri > txtNgayTHYL.Value Then
                ThongBao.Hien("Ngày thực hiện y lệnh phải lớn hơn hoặc bằng ngày lập phiếu y lệnh")
                GoTo Thoat
            End If
            'kiểm tra đã chấm công chưa
            Dim t As Type = Nothing
            Dim m As MethodInfo = Nothing
            ' Codes are wrapped in commas before the Contains test so only a whole code matches: a
            ' code of 3824 becomes ",3824," and is not found in ",38240,".
            If (bKiemSoatDaChamCong OrElse ",38240,".Contains(String.Format(",{0},", sMaCoSoKCB))) AndAlso Not IsDBNull(txtMaNV.Tag) Then
                t = GetType(ModNoiTruHel)
                ' DaChamCong is looked up by reflection; if no such public method exists, the
                ' attendance check is skipped rather than blocking the edit.
                m = t.GetMethod("DaChamCong", BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
                If Not m Is Nothing Then
                    ' Invoke gets Nothing as target, so this works only for a shared method; a
                    ' False result stops the edit silently.
                    If Not CBool(m.Invoke(Nothing, New Object() {CType(txtMaNV.Tag, Integer), CDate(frmNhapNgay.GiaTri)})) Then GoTo Thoat
                End If
            End If

            ' This applies only when iGopYLenhTheoQuariMex_ is above 2 and the selected QuariMex
            ' has a date. Site 38281 compares the execution date, and other sites compare the new
            ' date; anything earlier than the QuariMex date is rejected and focus moves to the
            ' combo.
            If iGopYLenhTheoQuariMex_ > 2 AndAlso cboQuariMex.SelectedItem IsNot Nothing AndAlso cboQuariMex.SelectedItem("ngay").ToString() <> "" AndAlso If(",38281,".Contains(String.Format(",{0},", sMaCoSoKCB)), txtNgayTHYL.Value, frmNhapNgay.GiaTri) < CDate(cboQuariMex.SelectedItem("ngay")) Then
                ThongBao.Hien(53197)
                Me.ActiveControl = cboQuariMex
                cboQuariMex.Select()
                GoTo Thoat
            End If
            'kiểm tra xem đã kết sổ thuốc chưa
            Dim sMsg As String = ""
            Dim q As Object()
            ' The procedure receives the payment id and the new date and returns the output values
            ' oOut and sOut in that order, read as q(0) and q(1).
            q = CType(duLieuLamViec_.StoredExecReturn("spduocchksuangayxuattutruc", sMsg, New String() {"oOut", "8", "sOut", "4000"}, _
                                                      New Object() {"mathanhtoan", SqlDbType.BigInt, iMaThanhToan_, _
                                                      "ngay", SqlDbType.DateTime, frmNhapNgay.GiaTri, _
                                                      "oOut", SqlDbType.Int, 0, "sOut", SqlDbType.NVarChar, ""}), Object())
            ' A non-empty sMsg means the call itself failed, as distinct from a business refusal
            ' reported through q(0).
            If sMsg <> "" Then
                ThongBao.Hien(52291, sMsg)
                GoTo Thoat
            End If

            ' A non-zero q(0) is a refusal code shown with its text q(1); only 0 lets the edit
            ' proceed.
            If q(0) <> 0 Then
                ThongBao.Hien(q(0), q(1))
            Else
                'kiểm tra cường dữ liệu
                Dim iMaPhauThuat As Long = 0
                If bPhongMo_ AndAlso LrTieuHao Then
                    If Not chkKhoaChiDinh.Checked Then
                        ' An empty selection yields Nothing, which becomes 0 in the Long.
                        iMaPhauThuat = If(cboPhauThuat.SelectedItem Is Nothing, Nothing, cboPhauThuat.SelectedItem("maphauthuat"))
                    End If
                End If
                ' The last argument turns bThem_ into a number: CShort(True) is -1, so True passes
                ' 1 and False passes 0.
                If KiemTraDortalorDuLieu(Me, LrMaKcb, frmNhapNgay.GiaTri, txtNgayTHYL.Value, CType(txtMaNV.Tag, Integer), LrMaKhamBenh, LrMaDieuTri, iMaDieuTriDN_, iMaThanhToan_, ucHC.LrBanGhi("malydo"), iMaPhauThuat, ucHC.LrCoThe, chkKeThuoc.Checked, Not chkBoSung.Checked AndAlso bTongHopYLenhHangNgay1Lan_, chkKhoaChiDinh.Checked, txtNgay, -CShort(bThem_)) = False Then GoTo Thoat
                If Not LanreNixHel.modTanchkKhoaSoDuoc(frmNhapNgay.GiaTri, cboTuTruc.SelectedValue, LrMaKhamBenh = 0) Then GoTo Thoat
                ' The record status is checked again right before writing, after the dialog and
                ' the checks above.
                If ModHieuHel.TrangThai(LrMaKcb, ucHC.LrMaDoiTuong) Then GoTo Thoat
                ' Both ngay and ngay1 take the new date; ngay1 is what txtNgay shows after a
                ' successful save.
                oDrDortalor_("ngay") = frmNhapNgay.GiaTri : oDrDortalor_("ngay1") = frmNhapNgay.GiaTri
                oDrDortalor_("ailam") = AiLam()
                ' The audit text is built from the still-unaccepted row, before the save, but it
                ' is only written if UpdThanhToan succeeds.
                sMsg = LayDuLieuLuuVet(oDrDortalor_, "cuống phiếu y lệnh {makcb}={" & LrMaKcb & "}")
                If UpdThanhToan(oDrDortalor_) Then
                    ' AcceptChanges runs only after a successful save, so the row's changes are
                    ' committed locally just once they are stored.
                    oDrDortalor_.AcceptChanges() : txtNgay.Text = oDrDortalor_("ngay1").ToString()
                Else
                    ' On a failed save the whole table is rolled back, so the old date stays in
                    ' oDrDortalor_. The grid and combo are not refreshed.
                    oDtDortalor_.RejectChanges()
                    GoTo Thoat
                End If
                LuuVetNguoiDung(DuLieuLV.Sua, sMsg, Me.Name)
                SapXepNguon()
                ' bDangNap_ is raised while the combo source is reapplied so that value-change
                ' handlers guarded by it do nothing during the reload.
                bDangNap_ = True
                cboSoPhieu.ReapplySource(oDtDortalor_, iMaThanhToan_)
                bDangNap_ = False
                ' bThayDoi_ marks that the form's data has been modified.
                bThayDoi_ = True
            End If
        End If
        End Using
Thoat:
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub chkBoSung_Enter(sender As Object, e As EventArgs) Handles chkBoSung.Enter
        Dim bReadOnly As Boolean = Not bThem_ AndAlso Not bSua_
        Dim bCoQuyenSuaBoSung As Boolean = CheckQuyen(LoaiQuyen.NhomChucNang, Quyens.QSuaThongTinBoSung & Me.Name, ChucNang.Them)
        ' The box is read-only outside add/edit mode. It is also read-only when the user lacks the
        ' supplementary-edit right and either no detail table exists or any detail row already has
        ' a sophieulinh.
        chkBoSung.ReadOnly = bReadOnly OrElse (Not bCoQuyenSuaBoSung AndAlso (oDtChiTiet_ Is Nothing OrElse oDtChiTiet_.Select("ISNULL(sophieulinh, '') <> ''").Length <> 0))
    End Sub
#End Region

#Region "Lưới chi tiết"
    Private Sub txtNgay_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtNgay.ValueChanged
        chkNgoaiGio.Checked = NgoaiGio(txtNgay.Value)
        ' The QuariMex list is fetched again for the new date only in modes below 3 and while that
        ' panel is visible.
        If iGopYLenhTheoQuariMex_ < 3 AndAlso oQuariMexSuDung_ IsNot Nothing AndAlso oQuariMexSuDung_.Visible Then
            LayQuariMex(oQuariMexSuDung_.Visible)
        End If
        If Not ",38281,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
            ' While adding, outside site 38281, the latest QuariMex dated on or before the order
            ' date is selected. For example, with rows dated 01/03 and 05/03 and an order on
            ' 04/03, the 01/03 row is chosen.
            If bThem_ AndAlso IsDate(txtNgay.Text) AndAlso cboQuariMex.Visible AndAlso cboQuariMex.Items.Count > 0 AndAlso Not IsNothing(cboQuariMex.DataSource) Then 'neu load tran ap thi giá trị trong combo quarimex chưa được khởi tạo
                Dim dtQuariMex As DataTable = CType(cboQuariMex.DataSource, DataTable)
                Dim drQuariMex() As DataRow = dtQuariMex.Select("ngay<='" & txtNgay.Text & "'", "ngay Desc")
                If drQuariMex.Length > 0 Then
                    cboQuariMex.SelectedValue = drQuariMex(0)("maquarimex")
                Else
                    ' No QuariMex on or before the date clears the selection with -1.
                    cboQuariMex.SelectedValue = -1
                End If
            End If
        End If
    End Sub

    Private Sub txtNgay_Validated(sender As System.Object, e As System.EventArgs) Handles txtNgay.Validated
        ' Execution time is re-derived in add/edit mode for services. For drugs, it is re-derived
        ' only when the order date passed the execution date, or always at site 34020.
        If (bThem_ OrElse bSua_) AndAlso (chkKeDichVu.Checked OrElse (Not chkKeDichVu.Checked AndAlso (txtNgay.Value > txtNgayTHYL.Value OrElse ",34020,".Contains(String.Format(",{0},", sMaCoSoKCB))))) Then
            ' This branch is empty on purpose: services at site 24262 keep their execution time.
            If chkKeDichVu.Checked AndAlso ",24262,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
            ElseIf Not ",02016,24012,24021,38011,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
                ' The execution time is the order time plus iYLSoPhutLechTHYL minutes, so 08:00
                ' with 15 gives 08:15; the listed sites keep their own value.
                txtNgayTHYL.Value = txtNgay.Value.AddMinutes(iYLSoPhutLechTHYL)
            End If
        End If
    End Sub

    Private Sub txtMaDD_Enter(sender As Object, e As EventArgs) Handles txtMaDD.Enter
        ' The lookup filter always limits staff to the nursing specialties; with the department
        ' box ticked it also requires makk to equal iMaKk_.
        If chkTLDieuDuongTheoKhoa.Checked Then txtMaDD.LrDieuKienLoc = "machuyenmon IN (" & sCMDieuDuong_ & ") AND makk = " & iMaKk_ Else txtMaDD.LrDieuKienLoc = "machuyenmon IN (" & sCMDieuDuong_ & ")"
    End Sub
    Private Sub txtMaNV_Enter(sender As Object, e As EventArgs) Handles txtMaNV.Enter
        If chkTLBacSyTheoKhoa.Checked Then txtMaNV.LrDieuKienLoc = "machuyenmon IN (" & sCMBacSy_ & ") AND makk = " & iMaKk_ Else txtMaNV.LrDieuKienLoc = "machuyenmon IN (" & sCMBacSy_ & ")"
    End Sub
    Private Sub txtMaNV_ValueChanging(sender As Object, e As LrTextBoxValueChangingEventArgs) Handles txtMaNV.ValueChanging
        ' Changes during loading, or a cleared choice with no record, pass without checks.
        If bDangNap_ OrElse e.BanGhi Is Nothing Then Exit Sub
        Dim bChungChiHanhNghe As Boolean
        If ucHC.LrKeChungChi Then
            bChungChiHanhNghe = ValBoolean(e.BanGhi("chungchinghe"))
            ' Per-date checking replaces the flag from the staff record: once registration periods
            ' come back, the doctor is accepted only if txtNgay falls inside at least one of them.
            If bChungChiHanhNghe AndAlso bKiemSoatCCHNTheoNgayNhapTrongHoSoNhanSu_ Then
                'check ngày đăng ký chứng chỉ nghề trước khi chọn bác sỹ khai báo
                Dim iMaNV As Long = 0
                ' A manv that cannot be parsed leaves iMaNV at 0.
                Long.TryParse(Convert.ToString(e.BanGhi("manv")), iMaNV)
                ' iMaNV is a Long, so only digits are concatenated into the query; dmy sets how
                ' the server reads date text.
                Dim dtBacSy As DataTable = duLieuLamViec_.LayBangDL("Set Dateformat dmy Exec spGet_NgayDangKy_CCHN @manv=" & iMaNV, "", False)
                If Not IsNothing(dtBacSy) AndAlso dtBacSy.Rows.Count > 0 Then
                    bChungChiHanhNghe = False
                    For Each row As DataRow In dtBacSy.Rows
                        ' A period missing either date cancels the choice and warns, but the loop
                        ' goes on checking the other periods.
                        If Not IsDate(row("tuNgayDKLV")) OrElse Not IsDate(row("denNgayDKLV")) Then
                            e.Cancel = True
                            MsgBox("Bạn chưa nhập ngày bắt đầu hoặc ngày kết thúc theo chứng chỉ nghề cho nhân viên trong hồ sơ nhân sự.", MsgBoxStyle.Exclamation, "Thông báo")
                            Continue For
                        End If
                        If txtNgay.Value >= row("tuNgayDKLV") AndAlso txtNgay.Value <= row("denNgayDKLV") Then
                            bChungChiHanhNghe = True
                        End If
                    Next
                End If
            End If

            ' A doctor without a valid certificate, or outside every period, is refused and named
            ' in message 53401.
            If Not bChungChiHanhNghe Then
                e.Cancel = True : ThongBao.Hien(53401, e.BanGhi("tennv").ToString())
            End If
        End If
    End Sub
#End Region

#Region " Keo tha theo nhom "
    Private Sub chkKeThuoc_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkKeThuoc.CheckedChanged
        ' The context menu is cleared before the design-mode exit, so this happens even in the
        ' designer.
        dgvYLenh.ContextMenuStrip = Nothing
        If ModSystem.CheDoThietKe Then Exit Sub
        pnKeNhanh.Visible = bKeNhanh_ AndAlso chkKeThuoc.Checked
        chkSCBoSung.Visible = chkKeThuoc.Checked
        ptbThongTinThuoc.Visible = chkKeThuoc.Checked : ptbChonLoHan.Visible = chkKeThuoc.Checked
        ' These service-only controls follow chkKeDichVu, not chkKeThuoc.
        chkSCToTrinh.Visible = chkKeDichVu.Checked : chkKhongSCTieuHao.Visible = chkKeDichVu.Checked
        chkTrongNgay.Visible = chkKeDichVu.Checked
        If chkTrongNgay.Visible Then
            ChangeTextToolTip(chkTrongNgay)
        Else
            ' With chkTrongNgay hidden, the copy popup is reset to its multi-day layout: minute
            ' boxes hidden, hour boxes enabled and default labels and tooltips restored.
            txtSCSoPhut.Hide() : txtSCSoPhutTHYL.Hide() : txtSCGio.Enabled = True : txtSCGioTHYL.Enabled = True : lblSCGio.Text = "Giờ YL:" : lblSCGioTHYL.Text = "Giờ CĐTH:"
            btnSaoChep.Popup.ToolTip.SetToolTip(lblSCGio, "") : btnSaoChep.Popup.ToolTip.SetToolTip(lblSCGioTHYL, "")
            lblSCSoNgay.Text = "Số ngày:" : btnSaoChep.Popup.ToolTip.SetToolTip(lblSCSoNgay, "Số ngày sao chép y lệnh") : btnSaoChep.Popup.ToolTip.SetToolTip(chkTrongNgay, "Sao chép nhiều ngày")
        End If
        chkSaoChepAnhLuocDo.Visible = chkKeDichVu.Checked
        ptbChuyenDichVu.Visible = chkKeDichVu.Checked : ptbChuyenNoiLam.Visible = chkKeDichVu.Checked AndAlso iPhanLuongCD <> 0
        chkBoSung.Enabled = chkKeThuoc.Checked : chkgoithaisan.Enabled = chkKeThuoc.Checked
        txtSoThang.Enabled = chkKeThuoc.Checked : chkSauDieuTri.Enabled = chkKeThuoc.Checked
        ptbChuyenMo.Visible = False : ptbHuyChuyenMo.Visible = False
        If chkKeDichVu.Checked Then
            chkBoSung.Checked = False
            chkSauDieuTri.Checked = False
            chkgoithaisan.Checked = False
        End If
        ' During loading only the visibility and enabled states change; no data is reloaded.
        If bDangNap_ Then Exit Sub
        ' Any pending add or edit is cancelled before the grid switches between drugs and
        ' services.
        If bThem_ OrElse bSua_ Then Huy()
        ' Index 0 of the drug or service setting array gives the audited columns, while index 2 is
        ' used for grid formatting.
        sCotLuuVet_ = LayCotTrenLuoi(If(chkKeThuoc.Checked, sDDThuoc_(0), sDDDichVu_(0)))
        ucTDDT.LenThuoc(chkKeThuoc.Checked)
        LayYLenh(True)
    End Sub

    Private Sub oGridGrouper_CollapsedStateChanged(ByVal sender As Object, ByVal e As LrSystemCore.CollapsedChangedEventArgs) Handles oGridGrouper.CollapsedStateChanged
        ' Formatting is reapplied only when a group is expanded, in the current drug or service
        ' layout.
        If Not e.IsCollapsed Then DinhDangLuoiMau(dgvYLenh, If(chkKeThuoc.Checked, sDDThuoc_(2), sDDDichVu_(2)))
    End Sub

    Private Sub oGridGrouper_GroupDisplayedTextNeeded(sender As Object, e As GridGroupTextNeededEventArgs) Handles oGridGrouper.GroupDisplayedTextNeeded
        ' The header text is taken from the group's first child row as makhoan-tenkhoan.
        e.Text = e.GridGroup.ChildRows(0)("makhoan").ToString() & "-" & e.GridGroup.ChildRows(0)("tenkhoan").ToString()
    End Sub

    Private Sub dgvYLenh_ColumnHeadersDefaultCellStyleChanged(sender As System.Object, e As System.EventArgs) Handles dgvYLenh.ColumnHeadersDefaultCellStyleChanged
        ' The toolbar panel and its icons take the header background colour so they blend into the
        ' grid header.
        pnKieuKe.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        chkKeThuoc.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : chkKeDichVu.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbSapXepLen.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbSapXepXuong.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbGopGhiChu.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbThuocDieuTriVetThuongTaiPhat.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbChonQuariMex.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbXoaChiTiet.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbQuariMexSuDung.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbChuyenDichVu.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbChuyenNoiLam.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbChiPhi.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbToTrinh.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbDieuChinhPhuThu.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbChuyenMo.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbHuyChuyenMo.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbChonMauBP.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbChonViTriLayMauBP.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbLieuDung.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbThuocTuongTac.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbThuocADR.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor : ptbChonLoHan.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
        ptbThongTinThuoc.BackColor = dgvYLenh.ColumnHeadersDefaultCellStyle.BackColor
    End Sub

    Private Sub dgvYLenh_CellToolTipTextNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dgvYLenh.CellToolTipTextNeeded
        ' Header cells, the new row and empty cells get no tooltip.
        If e.ColumnIndex < 0 OrElse e.RowIndex < 0 OrElse oGridGrouper.IsNewRow(e.RowIndex) OrElse IsDBNull(dgvYLenh(e.ColumnIndex, e.RowIndex).Value) OrElse dgvYLenh(e.ColumnIndex, e.RowIndex).Value = Nothing Then Exit Sub
        Dim oDr As DataRow = CType(dgvYLenh.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        Dim oCol As DataGridViewColumn = dgvYLenh(e.ColumnIndex, e.RowIndex).OwningColumn
        Select Case oCol.DataPropertyName
            Case "makk"
                ' No department tooltip is shown when ThayTheRong yields 0 for makk.
                If ThayTheRong(oDr("makk"), True) = 0 Then Exit Sub
                e.ToolTipText = oCol.ToolTipText & ": " & oDr("tenkk").ToString()
            Case "sophieulinh"
                If oDr("sophieulinh").ToString() = "" Then Exit Sub
                ' Voucher tooltips use the column header text, while department tooltips use the
                ' column tooltip text.
                e.ToolTipText = oCol.HeaderText & ": " & oDr("tenphieulinh").ToString()
        End Select
    End Sub
#End Region

End Class
