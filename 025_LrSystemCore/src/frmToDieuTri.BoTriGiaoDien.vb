' Lays out the treatment-sheet form once it is first shown, then handles the settings panel and
' the admin-only code pickers. On Shown, it binds the drug-source list, hides the optional
' controls and shows only those that match iLoaiKhoXuat_ and bPhongMo_, filling each from a stored
' procedure and leaving Shown early if any load fails. Only after layout does it clear bDangNap_,
' load the patient or the existing sheet, and wire the shortcut-text boxes.
' chkThietLap_CheckedChanged skips persisting while bDangNap_ is true, so checkbox changes made
' during layout are not saved. The admin handlers pick codes through frmNhapGiaTri and store them
' in the registry.
Imports System.Reflection
Imports LrHelperCore

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region "Biến bố trí giao diện"

    Private Sub frmToDieuTri_Shown(sender As Object, e As EventArgs) Handles Me.Shown
#Region "Bố trí giao diện"
        Dim sLoi As String = ""
        ' The error text comes back through sLoi, and the same variable is reused by every later
        ' load in this method.
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmnguonthuoc", sLoi)
        If dt Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(53108, sLoi)
            ' Clearing sLoi here stops this error from making the cabinet and department loads
            ' below look failed.
            sLoi = ""
        Else
            cboTLNguonThuoc.DisplayMember = "tennguonthuoc"
            cboTLNguonThuoc.ValueMember = "manguonthuoc"
            cboTLNguonThuoc.DataSource = dt
            ModChung.GetDefChecked(cboTLNguonThuoc)
        End If


        ' Every optional control starts hidden, and the branches below show only the ones that fit
        ' the store type and the operating-room mode.
        lblKhoaChiDinh.Hide()
        chkKhoaChiDinh.Hide()
        lblPhauThuat.Hide()
        cboPhauThuat.Hide()
        lblKhoaPhauThuat.Hide()
        cboKhoaPhauThuat.Hide()
        lblKyGui.Hide()
        lblTuTruc.Hide()
        cboTuTruc.Hide()

        If iLoaiKhoXuat_ = LoaiKhoXuat.TuTruc Then
            chkKeDichVu.Visible = False
            lblTuTruc.Visible = True
            cboTuTruc.Visible = True

            ' With bTuTrucTheoQuyen_ set, only the cabinets of the user iMaNguoiDung_ are listed;
            ' otherwise the list is filtered by maloaikk "3".
            oDtTuTruc_ = If(ModThietLap.bTuTrucTheoQuyen_,
                duLieuLamViec_.StoredToDatatable("spgetdmtutruc", sLoi, "manv", SqlDbType.Int, iMaNguoiDung_),
                duLieuLamViec_.StoredToDatatable("spgetdmkksd", sLoi, "maloaikk", SqlDbType.NVarChar, "3"))
            If oDtTuTruc_ Is Nothing OrElse sLoi <> "" Then
                ThongBao.Hien(52217, sLoi)
                ' Returning here skips the rest of Shown, so bDangNap_ stays set, no patient is
                ' loaded and bDaHien_ is not set.
                Return
            End If
            cboTuTruc.DisplayMember = "tenkk"
            cboTuTruc.ValueMember = "makk"
            cboTuTruc.DataSource = oDtTuTruc_

            ' No cabinet is preselected, so the user has to pick one.
            cboTuTruc.SelectedIndex(LrComboBoxChangedType.SelectedValue) = -1
        ElseIf iLoaiKhoXuat_ = LoaiKhoXuat.KyGui Then
            chkKeDichVu.Visible = False
            lblKyGui.Visible = True
            ' The consignment case reuses cboTuTruc but shows lblKyGui instead of lblTuTruc.
            cboTuTruc.Visible = True


            oDtTuTruc_ = duLieuLamViec_.StoredToDatatable("spgetdmkksd", sLoi, "maloaikk", SqlDbType.NVarChar, "1", "lakhokygui", SqlDbType.Bit, True)
            If oDtTuTruc_ Is Nothing OrElse sLoi <> "" Then
                ThongBao.Hien(53032, sLoi)
                Return
            End If
            cboTuTruc.DisplayMember = "tenkk"
            cboTuTruc.ValueMember = "makk"
            cboTuTruc.DataSource = oDtTuTruc_

            cboTuTruc.SelectedIndex(LrComboBoxChangedType.SelectedValue) = -1

        End If


        If bPhongMo_ Then
            chkTLBoSung.Visible = False

            lblKhoaChiDinh.Visible = True
            chkKhoaChiDinh.Visible = True

            If LrTieuHao = True Then
                lblPhauThuat.Visible = True
                cboPhauThuat.Visible = True
            End If

            ' If LrTieuHao is True and bKhoaKe_TieuHao is False, only the surgery combo is shown;
            ' in every other case the surgery-department combo is shown and loaded.
            If LrTieuHao = False OrElse LrTieuHao AndAlso ModThietLap.bKhoaKe_TieuHao Then
                lblKhoaPhauThuat.Visible = True
                cboKhoaPhauThuat.Visible = True

                Dim dt1 As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmkkpt", sLoi)
                If dt1 Is Nothing OrElse sLoi <> "" Then
                    ThongBao.Hien(52853, sLoi)
                    Return
                End If
                cboKhoaPhauThuat.ValueMember = "makk"
                cboKhoaPhauThuat.DisplayMember = "tenkk"
                cboKhoaPhauThuat.DataSource = dt1

                ' An empty department list only shows a message and layout continues; otherwise
                ' the first row is selected.
                If dt1.Rows.Count = 0 Then
                    ThongBao.Hien(52335, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Else
                    cboKhoaPhauThuat.SelectedIndex(LrComboBoxChangedType.SelectedValue) = 0
                End If
            End If
            If ModThietLap.bChuyenMoMoiDuocKeYLenh_ Then
                ucHC.LrKhoaHienThi = KhoaHienThi.NoiTruNgoaiTru
            End If
        End If

#End Region
        ' From here on, checkbox changes reach ModChung.SetDefChecked in
        ' chkThietLap_CheckedChanged.
        bDangNap_ = False

        ' A zero iMaThanhToan_ means no existing sheet, so the patient is loaded through ucHC; any
        ' other value opens that sheet through ChonDenPhieu.
        If iMaThanhToan_ = 0 Then
            ucHC.NapBenhNhan(LrMaKcb, LrMaKhamBenh, LrMaDieuTri)
            If LrMaCTPT <> 0 Then
                ' The value-changed handler is called directly after the assignment, and only when
                ' the combo already has a value that differs from LrMaCTPT.
                If cboPhauThuat.SelectedValue IsNot Nothing AndAlso cboPhauThuat.SelectedValue <> LrMaCTPT Then
                    cboPhauThuat.SelectedValue = LrMaCTPT
                    cboPhauThuat_ValueChanged(cboPhauThuat, New LrComboBoxValueChangedEventArgs(LrComboBoxChangedType.SelectedValue))
                End If
            End If
        Else
            ChonDenPhieu(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, iMaThanhToan_, LrThuoc)
        End If

        TrangThaiDieuKhien(True)
        ' The grid template follows chkKeThuoc: sDDThuoc_(2) for drugs, sDDDichVu_(2) for
        ' services.
        ModJalnolioCom.DinhDangLuoiMau(dgvYLenh, If(chkKeThuoc.Checked, sDDThuoc_(2), sDDDichVu_(2)), "dgvc")
        bDaHien_ = True


        ' Each descendant control that is a uc_NhapNhieuDong runs its own query for shortcut rows
        ' that are the user's own (manv equals iNguoiDungID_) or shared (dungchung=1) and whose
        ' manoisudung is 0 or 1.
        For Each uc In GetAllChildren(Me, Nothing).Where(Function(c) GetType(uc_NhapNhieuDong).IsAssignableFrom(c.GetType)).Select(Function(c) CType(c, uc_NhapNhieuDong)).ToArray
            uc.LrGoTatDt = duLieuLamViec_.LayBangTheoTen("dmgotat", "",
                                            "(manv='" & iNguoiDungID_ & "' Or dungchung=1) and manoisudung In (" & 0 & "," & 1 & ")",
                                            False, False, "tengotat,tendaydu", "")
            uc.LrGoTatCotKhoa = "tengotat"
            uc.LrGoTatCotTen = "tendaydu"

            AddHandler uc.txtGiaTri.DoubleClick,
            Sub(obj, evx)
                Me.Cursor = Cursors.WaitCursor
                Dim oFrm = New frmViewText
                ' txtTextView is read by reflection so that the viewer's text box copies the
                ' ReadOnly state of the box that was double-clicked.
                Dim piValue = GetType(frmViewText).GetProperty("txtTextView", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
                If piValue IsNot Nothing Then
                    Dim oValue = piValue.GetValue(oFrm, Nothing)
                    CType(oValue, TextBox).ReadOnly = (CType(obj, TextBox)).ReadOnly
                End If
                oFrm.TextView = obj.Text
                oFrm.NhomGoTat = 0 & "," & 1
                If oFrm.ShowDialog() = DialogResult.OK Then
                    ' Edited text is written back only when the source box is both writable and
                    ' enabled; otherwise the dialog's result is dropped.
                    If Not CType(obj, TextBox).ReadOnly AndAlso CType(obj, TextBox).Enabled Then
                        obj.Text = oFrm.TextView
                    End If
                End If
                ' The viewer is disposed on every path after ShowDialog returns, whichever button
                ' closed it.
                oFrm.Dispose()
                Me.Cursor = Cursors.Default
            End Sub
        Next
        LoadButton()

        ' Wrapping the code in commas makes the match whole-code only: for code 4618 the search
        ' text is ",4618,", which is not found in ",46185,".
        If ",46185,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            Uc_DauNhac1.Hide()
            txtMaNTV.Hide()
            lblgoisinh.Hide()
            txtgoisinh.Hide()
        End If

        ' InStr returns 0 when the code is absent, so printing to the shared template is allowed
        ' for every facility except the one listed.
        btnNVInChiDinh.ChoPhepInMauCung = InStr(("," & "92002" & ","), String.Format(",{0},", ModThietLap.sMaCoSoKCB)) <= 0

    End Sub


#Region "Thanh công cụ (top)"
    Private Sub btnXuTri_PopupOpened(sender As Object, e As EventArgs) Handles btnXuTri.PopupOpened
        ' Uses the same comma-wrapped membership test; the button is enabled exactly when it is
        ' visible.
        btnPhieuDieuTri.Visible = ",19133,24021,34315,36054,37063,38120,38220,38796,52015,68510,92002,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB))
        btnPhieuDieuTri.Enabled = btnPhieuDieuTri.Visible
    End Sub
#End Region

    Private Sub frmToDieuTri_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The caller gets OK only when bThayDoi_ shows something was changed, whatever way the
        ' form is closed.
        DialogResult = If(bThayDoi_, DialogResult.OK, DialogResult.Cancel)
    End Sub

    Private Sub frmToDieuTri_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        ' Controls are placed again whenever the form is resized.
        HienDieuKhien()
    End Sub

    Private Sub dgvYLenh_VScrollBarVisibleChanged(sender As Object, e As EventArgs) Handles dgvYLenh.VScrollBarVisibleChanged
        ' A scrollbar appearing or disappearing changes the grid's usable width, so the layout is
        ' redone.
        HienDieuKhien()
    End Sub
#End Region

#Region "Hiển thị tờ điều trị (Action)"
    Private Sub lblAiLam_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' An empty Tag means there is no record to show.
        If lblAiLam.Tag = "" Then Exit Sub
        ModJalnolioHel.ShowAiLam(lblAiLam.Tag)

    End Sub
#End Region

#Region "Thiết lập (ExPanel)"


    ''' <summary>
    ''' Gán chức năng cho các thiết lập trên ToolTip
    ''' </summary>
    Private Sub chkThietLap_CheckedChanged(
        sender As Object,
        e As System.EventArgs) Handles chkSCToTrinh.CheckedChanged,
                                   chkSCBoSung.CheckedChanged,
                                   chkTLBoSung.CheckedChanged,
                                   chkFocus.CheckedChanged,
                                   chkCachDungChung.CheckedChanged,
                                   chkTLTimHoatChatDongThoi.CheckedChanged,
                                   chkTLNgayTDDTTheoNgayYL.CheckedChanged,
                                   chkTLTyLeThuocTheoBenh.CheckedChanged,
                                   chkTLBacSyTheoKhoa.CheckedChanged,
                                   chkSCCN.CheckedChanged,
                                   chkSCT7.CheckedChanged,
                                   chkCoDuongDung.CheckedChanged,
                                   chkSaoChepAnhLuocDo.CheckedChanged,
                                   chkKhongYLKhac.CheckedChanged,
                                   chkTrongNgay.CheckedChanged,
                                   chkTLDieuDuongTheoKhoa.CheckedChanged,
                                   chkKhongSCTieuHao.CheckedChanged

        ' Labels and tooltips are updated even during loading, before the bDangNap_ guard.
        Me.ChangeTextToolTip(sender)
        If bDangNap_ Then Return
        ' The chkTrongNgay state is never persisted as a default.
        If sender IsNot chkTrongNgay Then ModChung.SetDefChecked(sender, "")

        If sender Is chkCachDungChung Then
            ' When a common usage applies, the noon, afternoon and evening quick fields are
            ' skipped by Tab.
            txtNhanhCachDungTrua.TabStop = Not chkCachDungChung.Checked
            txtNhanhCachDungChieu.TabStop = Not chkCachDungChung.Checked
            txtNhanhCachDungToi.TabStop = Not chkCachDungChung.Checked
        End If
    End Sub

    Private Sub ChangeTextToolTip(sender As Object)
        If sender Is chkTrongNgay Then
            If chkTrongNgay.Checked Then
                txtSCSoPhut.Show()
                txtSCSoPhutTHYL.Show()
                txtSCGio.Enabled = False
                txtSCGioTHYL.Enabled = False
                txtSCSoPhut.BringToFront()
                txtSCSoPhutTHYL.BringToFront()
                lblSCGio.Text = "Phút YL:"
                lblSCGioTHYL.Text = "Phút CĐTH:"
                btnSaoChep.Popup.ToolTip.SetToolTip(lblSCGio, "Số phút cách nhau giữa các y lệnh")
                btnSaoChep.Popup.ToolTip.SetToolTip(lblSCGioTHYL, "Số phút cách nhau giữa các y lệnh")

                lblSCSoNgay.Text = "Trong ngày:"

                btnSaoChep.Popup.ToolTip.SetToolTip(lblSCSoNgay, "Số lượng phiếu cần sao chép y lệnh")
                btnSaoChep.Popup.ToolTip.SetToolTip(chkTrongNgay, "Sao chép trong ngày")
                ' Within-day copying starts with 5 copies spaced 6 minutes apart, for both order
                ' time and execution time.
                txtSCSoNgay.Text = 5
                txtSCSoPhut.Text = 6
                txtSCSoPhutTHYL.Text = 6


            Else
                txtSCSoPhut.Hide()
                txtSCSoPhutTHYL.Hide()
                txtSCGio.Enabled = True
                txtSCGioTHYL.Enabled = True
                lblSCGio.Text = "Giờ YL:"
                lblSCGioTHYL.Text = "Giờ CĐTH:"
                btnSaoChep.Popup.ToolTip.SetToolTip(lblSCGio, "")
                btnSaoChep.Popup.ToolTip.SetToolTip(lblSCGioTHYL, "")

                lblSCSoNgay.Text = "Số ngày:"
                btnSaoChep.Popup.ToolTip.SetToolTip(lblSCSoNgay, "Số ngày sao chép y lệnh")
                btnSaoChep.Popup.ToolTip.SetToolTip(chkTrongNgay, "Sao chép nhiều ngày")
                ' The saved day count is read from the ini section named after the form, with
                ' iSoNgaySaoChep_ as the default.
                txtSCSoNgay.Text = mIni.ReadString(txtSCSoNgay.Name, iSoNgaySaoChep_, Me.Name, Nothing)
                ' Bad or oversized values are clamped; for example, with iSoNgaySaoChep_ 7 a saved
                ' "10" or "abc" becomes 7.
                If Not IsNumeric(txtSCSoNgay.Text) OrElse Val(txtSCSoNgay.Text) > iSoNgaySaoChep_ Then txtSCSoNgay.Text = iSoNgaySaoChep_
                ' Recalculates the dependent copy values; the handler is called with Nothing for
                ' both arguments.
                SCNgay_ValueChanged(Nothing, Nothing)
            End If
            ' The copy dates are rebuilt after either mode change.
            LayNgaySaoChep()

        End If

    End Sub

    Private Sub cboTLNguonThuoc_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboTLNguonThuoc.SelectionChangeCommitted
        ModChung.SetDefChecked(sender, "")
    End Sub

    Private Sub lblMaNV_Click(sender As System.Object, e As System.EventArgs) Handles lblMaNV.Click, lblMaNV.DoubleClick
        ' The admin check comes before the Ctrl check, so a non-admin always gets the message,
        ' while an admin clicking without Ctrl gets nothing.
        If Not ModSystem.IsAdmin() Then
            ThongBao.Hien(51009, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        If ModifierKeys <> Keys.Control Then Return

        Dim sLoi As String = ""
        Dim oDt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmchuyenmon", sLoi)
        If oDt Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52511, sLoi)
            Exit Sub
        End If

        Dim oFrm As New frmNhapGiaTri("Thiết lập chuyên môn bác sỹ", NhapGiaTri.NhapThuong,
                                      "Chọn:", sCMBacSy_, oDt,
                                      "machuyenmon,tenchuyenmon,chon",
                                      "", New Size(), False, True, Me.Name & sender.Name, "●", True)
        If oFrm.ShowDialog() = DialogResult.OK Then
            ' The chosen codes are stored in the registry and the staff filter is applied again at
            ' once.
            sCMBacSy_ = oFrm.GiaTri.ToString
            ModRegedit.SetRegedit("MaChuyenMon", "BacSyDT", sCMBacSy_)
            DatDieuKienLoc()
        End If
    End Sub

    Private Sub lblMaDD_Click(sender As Object, e As EventArgs) Handles lblMaDD.Click, lblMaDD.DoubleClick
        If Not ModSystem.IsAdmin() Then
            ThongBao.Hien(51009, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        If ModifierKeys <> Keys.Control Then Return
        Dim sLoi As String = ""
        Dim oDt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmchuyenmon", sLoi)
        If oDt Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52511, sLoi)
            Exit Sub
        End If

        Dim oFrm As New frmNhapGiaTri("Thiết lập chuyên môn điều dưỡng", NhapGiaTri.NhapThuong,
                                      "Chọn:", sCMDieuDuong_, oDt,
                                      "machuyenmon,tenchuyenmon,chon",
                                      "", New Size(), False, True, Me.Name & sender.Name, "●", True)
        If oFrm.ShowDialog() = DialogResult.OK Then
            sCMDieuDuong_ = oFrm.GiaTri.ToString
            ModRegedit.SetRegedit("MaChuyenMon", "DieuDuongDT", sCMDieuDuong_)
            DatDieuKienLoc()
        End If
    End Sub

    Private Sub btnTLDichVuBoQuaGC_Click(sender As Object, e As EventArgs) Handles btnTLDichVuBoQuaGC.Click
        If Not ModSystem.IsAdmin() Then
            ThongBao.Hien(51009, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If

        Dim sLoi As String = ""
        Dim oDt = duLieuLamViec_.StoredToDatatable("spgetdmloaidichvu", sLoi)
        If oDt Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52453, sLoi)
            Exit Sub
        End If

        For Each dr As DataRow In oDt.Rows
            ' The code is appended to each name, for example "(12)", so the picker shows both.
            dr("tenloaidichvu") &= " (" & dr("maloaidichvu") & ")"
        Next
        ' AcceptChanges leaves the edited rows unmarked, since the table is used only for display.
        oDt.AcceptChanges()

        Dim oFrm As New frmNhapGiaTri("Thiết lập loại dịch vụ bỏ qua ghi chú", NhapGiaTri.NhapThuong, "Chọn:", sDVBoQuaGC_, oDt,
                                      "maloaidichvu,tenloaidichvu,chon", "", New Size(), False, False, Me.Name & sender.Name, "●", True)
        If oFrm.ShowDialog(Me) = DialogResult.OK Then
            sDVBoQuaGC_ = oFrm.GiaTri.ToString
            ' The setting is stored in the registry only when the dialog returns OK.
            ModRegedit.SetRegedit("DMLoaiDichVu", "BoQuaGhiChu", sDVBoQuaGC_)
        End If

    End Sub
#End Region

End Class
