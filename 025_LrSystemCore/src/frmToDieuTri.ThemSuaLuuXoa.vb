Imports System.ComponentModel
Imports LrHelperCore

''' <summary>
''' The handlers of the sheet's buttons, pickers and grid icons that no other piece joins to a method.
''' </summary>
Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region "Thêm, sửa, lưu, xóa, thoát"
    Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnThem.Click
        ' Adding starts only when no slip is being added or edited and a patient code is loaded;
        ' bThem_ and bSua_ together form the busy state that most handlers below test before doing
        ' anything.
        If bThem_ OrElse bSua_ OrElse ucHC.LrMaKCB = "" Then Exit Sub
        ' A patient code without a loaded record shows a message and leaves the sheet unchanged.
        If ucHC.LrBanGhi Is Nothing Then ThongBao.Hien(52840, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        ' The transfer check runs before the permission check, so a patient ucHC reports as
        ' transferred is stopped whatever the user's rights.
        If ucHC.DaChuyenKhoa(LrNoiTru, True) Then Exit Sub
        If Not CoQuyen(ChucNang.Them) Then Exit Sub
        ' The two mode flags are set before the header is cleared, so the pickers' change handlers
        ' that test them do nothing while the blank slip is prepared.
        bThem_ = True
        bSua_ = False
        ' The header is blanked with the handlers muted; the new slip row is made by LuuDortalor.
        bDangNap_ = True
        XoaTrangDortalor()
        bDangNap_ = False
        ' The current slip row is dropped so the blank header no longer points at the slip shown
        ' before.
        oDrDortalor_ = Nothing
        ' The order time defaults to LrNgayLP when it differs from Nothing, otherwise to the
        ' current time.
        txtNgay.Value = If(LrNgayLP = Nothing, Now, LrNgayLP)
        ' The execution time is the order time moved by iYLSoPhutLechTHYL minutes; for example, an
        ' order at 08:00 with an offset of 30 gives 08:30.
        txtNgayTHYL.Value = txtNgay.Value.AddMinutes(iYLSoPhutLechTHYL)
        ' When the setting makes the logged-in user the treating doctor, that user's id is put in
        ' the doctor field.
        If bBacSyDieuTriLaTenDangNhap_ Then txtMaNV.LrGiaTri = iNguoiDungID_
        ' TrangThaiDieuKhien is called with False on entering add or edit and with True on leaving
        ' it after a save or a slip change.
        TrangThaiDieuKhien(False)
        ' Add and edit use the same button layout; NutBam with no argument restores the browsing
        ' layout after a save.
        NutBam("221222224")
        lblTrangThai.Text = _THEM_
        ' Chay starts the status caption and Dung stops it once the slip is saved.
        lblTrangThai.Chay()
        ' Focusing the date raises txtNgay_Enter, which fills a missing date while adding.
        Me.ActiveControl = txtNgay
    End Sub

    ''' <summary>
    ''' Editing works on the slip already shown and leaves the header as loaded.
    ''' </summary>
    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        If bThem_ OrElse bSua_ Then Exit Sub
        ' OrElse short-circuits, so the permission and TuTrucChiPhiCu checks run only while the
        ' earlier checks pass; any failing check leaves the sheet in browse mode.
        If Not KiemTraDortalor() OrElse Not CoQuyen(ChucNang.Sua) OrElse TuTrucChiPhiCu() Then Exit Sub
        bSua_ = True
        TrangThaiDieuKhien(False)
        NutBam("221222224")
        lblTrangThai.Text = _SUA_
        lblTrangThai.Chay()
        Me.ActiveControl = txtNgay
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        ' Saving means something only in add or edit mode.
        If Not (bThem_ OrElse bSua_) Then Exit Sub
        ' A detail line still being entered is saved first by leaving the grid (RowValidated).
        If bThemCT_ OrElse bSuaCT_ Then Me.ActiveControl = txtNgay
        ' If the line flags are still set after focus has left the grid, the line was not saved,
        ' so the slip save stops and the user can finish the line.
        If bThemCT_ OrElse bSuaCT_ Then Exit Sub
        ' When LuuDortalor returns False the mode flags stay set, so the user can correct the slip
        ' and save again.
        If Not LuuDortalor() Then Exit Sub
        bThem_ = False
        bSua_ = False
        lblTrangThai.Dung()
        bDangNap_ = True
        ' The slip picker is rebound from oDtDortalor_ with iMaThanhToan_ while bDangNap_ mutes
        ' its handler, so the reload happens once, below.
        cboSoPhieu.ReapplySource(oDtDortalor_, iMaThanhToan_)
        bDangNap_ = False
        TrangThaiDieuKhien(True)
        NutBam()
        ' The picker's handler is called directly only after the mode flags are cleared; called
        ' earlier, its busy check would make it exit without reloading the header and lines.
        cboSoPhieu_ValueChanged(cboSoPhieu, New LrComboBoxValueChangedEventArgs(LrComboBoxChangedType.Code))
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        ' A slip can't be deleted while one is being added or edited.
        If bThem_ OrElse bSua_ Then Exit Sub
        If Not KiemTraDortalor(True) OrElse Not CoQuyen(ChucNang.Xoa) Then Exit Sub
        ' The confirmation is repeated iSoLanHoiThaoTac_ times, and Cancel at any prompt stops the
        ' deletion.
        If ThongBao.HienLap(52267, ModThietLap.iSoLanHoiThaoTac_) = MsgBoxResult.Cancel Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim sLoi As String = ""
        ' The procedure deletes the slip by patient code and slip id and returns its two output
        ' values as an array, a code first and its text second.
        Dim oKetQua = duLieuLamViec_.StoredExecReturn("spdelthanhtoan", sLoi, New String() {"thongbao1", "8", "thongbao2", "4000"},
                                                      New Object() {"makcb", SqlDbType.NVarChar, LrMaKcb,
                                                                    "mathanhtoan", SqlDbType.Int, iMaThanhToan_,
                                                                    "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, ""})
        Me.Cursor = Cursors.Default
        ' There are three outcomes: a call error in sLoi, a nonzero code from the procedure shown
        ' with its text, or success.
        If sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
        ElseIf oKetQua(0) <> 0 Then
            ThongBao.Hien(oKetQua(0), oKetQua(1))
        Else
            ' The audit text is taken from oDrDortalor_ before the row is deleted, because ADO.NET
            ' doesn't let a deleted row's current values be read.
            LuuVetNguoiDung(CType(2, DuLieuLV), LayDuLieuLuuVet(oDrDortalor_, "cuống phiếu y lệnh {makcb}={" & LrMaKcb & "};{mathanhtoan}={" & iMaThanhToan_ & "}", 0, "", True), Me.Name)
            ' Delete followed by AcceptChanges removes the row from the local table without
            ' leaving a pending deletion, since the database has already dropped it.
            oDrDortalor_.Delete()
            oDtDortalor_.AcceptChanges()
            ' A slip id of 0 means no slip is selected, and bThayDoi_ makes btnThoat return OK to
            ' a modal caller.
            iMaThanhToan_ = 0
            bThayDoi_ = True
            ' The orders are reloaded so the picker and the lines no longer show the deleted slip.
            LayYLenh(True)
        End If
    End Sub

    ''' <summary>Cancels an add or edit; otherwise closes the sheet (OK to a caller when orders were changed).</summary>
    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        If bThem_ OrElse bSua_ Then
            ' RejectChanges puts the slip table back to its stored values, dropping any row added
            ' or edited since the last save.
            If oDtDortalor_ IsNot Nothing Then oDtDortalor_.RejectChanges()
            Huy()
            ' The selected slip is shown again through the picker's handler after Huy.
            cboSoPhieu_ValueChanged(cboSoPhieu, New LrComboBoxValueChangedEventArgs(LrComboBoxChangedType.Code))
        Else
            ' OK is reported only to a caller that opened the sheet modally and only after orders
            ' were changed; a modeless sheet simply closes.
            If bThayDoi_ AndAlso Me.Modal Then Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
#End Region

#Region "Chọn bệnh nhân, phiếu, phòng mổ, tủ trực"
    Private Sub ucHC_KhoaChanged(sender As Object, e As uc_HanhChinh.KhoaChangedEventArgs) Handles ucHC.KhoaChanged
        ' A record change is ignored while data is loading or a slip is being added or edited, so
        ' the slip in progress keeps its patient context.
        If bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        Dim r As DataRow = e.BanGhi
        If r Is Nothing Then
            ' Only the department id and name are reset here; the reloads below still run.
            iMaKk_ = 0
            sTenKk_ = ""
        Else
            ' khoa tells an exam record from a treatment one and ma is its key; a record without them is a
            ' treatment record when it has madieutri.
            Dim c = r.Table.Columns
            ' With no khoa column, a record that has madieutri counts as inpatient treatment
            ' (KhoaNoiTru) and any other record as an exam (KhoaKhamBenh).
            iKhoaDieuTri_ = If(c.Contains("khoa"), r("khoa"), If(c.Contains("madieutri"), KhoaDieuTri.KhoaNoiTru, KhoaDieuTri.KhoaKhamBenh))
            ' The key is taken from the first column present among ma, madieutri and makhambenh,
            ' else 0; a record with only makhambenh gives that value.
            Dim oMa As Object = If(c.Contains("ma"), r("ma"), If(c.Contains("madieutri"), r("madieutri"), If(c.Contains("makhambenh"), r("makhambenh"), 0)))
            ' Exactly one of LrMaKhamBenh and LrMaDieuTri receives the key and the other gets 0,
            ' depending on the kind chosen just above.
            LrMaKhamBenh = If(iKhoaDieuTri_ = KhoaDieuTri.KhoaKhamBenh, ValNothing(oMa), 0)
            LrMaDieuTri = If(iKhoaDieuTri_ = KhoaDieuTri.KhoaKhamBenh, 0, ValNothing(oMa))
            iMaDieuTriDN_ = If(r.Table.Columns.Contains("madieutridn"), ValNothing(r("madieutridn")), 0)
            sMaDonEvrofen_ = If(c.Contains("madonnguyen"), r("madonnguyen").ToString, "")
            ' Each optional column falls back to 0 or an empty string when the record lacks it.
            iMaKk_ = If(c.Contains("makk"), ValNothing(r("makk")), 0)
            sTenKk_ = If(c.Contains("tenkk"), r("tenkk").ToString, "")
        End If
        ' The surgery list is reloaded only in operating-room mode, before the cabinets are
        ' filtered and the orders reloaded.
        If bPhongMo_ Then LayPhauThuat()
        LocTuTruc()
        LayYLenh(True)
        ' The progress-note list is refreshed only once it exists, and it keeps its current
        ' visibility.
        If oQuariMexSuDung_ IsNot Nothing Then LayQuariMex(oQuariMexSuDung_.Visible)
    End Sub

    Private Sub cboSoPhieu_ValueChanged(sender As Object, e As LrComboBoxValueChangedEventArgs) Handles cboSoPhieu.ValueChanged
        If bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        ' Rows.Find looks the selected value up by the slip table's primary key; a missing table
        ' or no selection gives no row.
        oDrDortalor_ = If(oDtDortalor_ Is Nothing OrElse cboSoPhieu.SelectedValue Is Nothing, Nothing, oDtDortalor_.Rows.Find(cboSoPhieu.SelectedValue))
        ' The header controls are filled with their change handlers muted.
        bDangNap_ = True
        If oDrDortalor_ Is Nothing Then
            iMaThanhToan_ = 0
            ' With no slip selected the id is 0 and the header is blanked.
            XoaTrangDortalor()
        Else
            iMaThanhToan_ = oDrDortalor_("mathanhtoan")
            txtNgay.Text = oDrDortalor_("ngay1").ToString
            ' A slip with no stored execution time shows its order time instead.
            txtNgayTHYL.Value = If(IsDBNull(oDrDortalor_("ngaythyl")), txtNgay.Value, oDrDortalor_("ngaythyl"))
            txtMaNV.LrGiaTri(False) = oDrDortalor_("manv").ToString
            txtMaNVP.LrGiaTri(False) = oDrDortalor_("manvp").ToString
            txtMaNTV.LrGiaTri(False) = oDrDortalor_("mantv").ToString
            txtMaDD.LrGiaTri(False) = oDrDortalor_("manvdd").ToString
            ' The stored flags are turned into check states with ValBoolean.
            chkNgoaiGio.Checked = ValBoolean(oDrDortalor_("ngoaigio"))
            chkBoSung.Checked = ValBoolean(oDrDortalor_("bosung"))
            chkgoithaisan.Checked = ValBoolean(oDrDortalor_("goithaisan"))
            chkSauDieuTri.Checked = ValBoolean(oDrDortalor_("saudieutri"))
            txtSauDieuTriSoNgay.LrGiaTri = ValNothing(oDrDortalor_("songaydungdon"))
            txtthangso.Text = oDrDortalor_("thangso").ToString
            txtloidan.Text = oDrDortalor_("loidan").ToString
            chkKhongInQuariMex.Checked = ValBoolean(oDrDortalor_("khonginquarimex"))
            chkKhongInToDieuTri.Checked = ValBoolean(oDrDortalor_("khongintodieutri"))
            ' A slip with no progress note selects -1 in the picker.
            cboQuariMex.SelectedValue = If(IsDBNull(oDrDortalor_("maquarimex")), -1, oDrDortalor_("maquarimex"))
            chkIsCon.Checked = ValBoolean(oDrDortalor_("iscon"))
            chkYLCapCuu.Checked = ValBoolean(oDrDortalor_("capcuu"))
            txtYLCapCuu.Text = oDrDortalor_("ylenhcapcuu").ToString
            txtYLKhac.Text = oDrDortalor_("ylenhkhac").ToString
            ' KySoTrangThai sets the signature icon from daky; a non-empty daky also blocks
            ' deleting saved lines in ptbXoaChiTiet.
            KySoTrangThai(ptbKySo, oDrDortalor_("daky").ToString)
        End If
        bDangNap_ = False
        ' The shown slip id is remembered after both branches, so it is 0 when no slip is shown.
        iMaThanhToanCu_ = iMaThanhToan_
        ' The lines are loaded after bDangNap_ is cleared, so their own handlers run normally.
        LayChiTiet()
        TrangThaiDieuKhien(True)
    End Sub

    ''' <summary>The progress-note list's close icon hides it.</summary>
    Private Sub ucQuariMexSuDung_OnClose(sender As Object, e As EventArgs)
        ' The list is only hidden, not disposed, so ucHC_KhoaChanged can still refresh it through
        ' LayQuariMex.
        oQuariMexSuDung_.Visible = False
    End Sub

    Private Sub cboPhauThuat_ValueChanged(sender As Object, e As LrComboBoxValueChangedEventArgs) Handles cboPhauThuat.ValueChanged, cboKhoaPhauThuat.ValueChanged
        ' Changing the surgery or its department refilters the ward cabinets and reloads the
        ' orders, except while loading or editing.
        If bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        LocTuTruc()
        LayYLenh(True)
    End Sub

    Private Sub chkKhoaChiDinh_CheckedChanged(sender As Object, e As EventArgs) Handles chkKhoaChiDinh.CheckedChanged
        ' The event args are passed as Nothing, which the shared handler doesn't read.
        cboPhauThuat_ValueChanged(sender, Nothing)
    End Sub

    Private Sub cboTuTruc_Enter(sender As Object, e As EventArgs) Handles cboTuTruc.Enter
        ' The cabinet list is refiltered on entry only in browse mode, so a cabinet picked during
        ' editing isn't refiltered away.
        If Not (bThem_ OrElse bSua_) Then LocTuTruc()
    End Sub

    ''' <summary>A ward cabinet can be picked only with the right to order from it.</summary>
    Private Sub cboTuTruc_ValueChanging(sender As Object, e As LrComboBoxValueChangingEventArgs) Handles cboTuTruc.ValueChanging
        ' The check applies only to a real new value outside loading and only when the store kind
        ' is KhoaTuDung; with any other kind, any cabinet can be picked.
        If bDangNap_ OrElse e.GiaTriMoi Is Nothing OrElse iLoaiKhoXuat_ <> LoaiKhoXuat.KhoaTuDung Then Exit Sub
        ' The cabinet value is passed to CoQuyen, and cancelling keeps the previous cabinet.
        If Not CoQuyen(ChucNang.TaoPhieuYLenh, e.GiaTriMoi.ToString) Then e.Cancel = True
    End Sub
#End Region

#Region "Ngày"
    Private Sub txtNgay_Enter(sender As Object, e As EventArgs) Handles txtNgay.Enter
        ' On entering the date while adding, unreadable or empty text is replaced with the current
        ' time.
        If bThem_ AndAlso Not IsDate(txtNgay.Text) Then txtNgay.Value = Now
    End Sub

    ''' <summary>The order date must fall within the shown treatment record.</summary>
    Private Sub txtNgay_Validating(sender As Object, e As CancelEventArgs) Handles txtNgay.Validating
        ' Only a date that parses is checked against the record; Cancel keeps focus in the field
        ' until the date is valid.
        If (bThem_ OrElse bSua_) AndAlso IsDate(txtNgay.Text) AndAlso Not ucHC.NgayHopLe(txtNgay.Value, Not LrNoiTru) Then e.Cancel = True
    End Sub

    ''' <summary>The copy range: a day count gives the end date from the start; an end date gives the count.</summary>
    Private Sub SCNgay_ValueChanged(sender As Object, e As EventArgs) Handles txtSCTuNgay.ValueChanged, txtSCDenNgay.ValueChanged
        If bDangNap_ Then Exit Sub
        ' Setting one picker raises this handler again for the other, and bDangNap_ stops that
        ' loop after one pass.
        bDangNap_ = True
        If sender Is txtSCDenNgay Then
            ' The count is inclusive: from the 1st to the 3rd gives 3 days.
            txtSCSoNgay.Text = DateDiff(DateInterval.Day, txtSCTuNgay.Value, txtSCDenNgay.Value) + 1
        Else
            ' A Nothing sender comes from opening the copy popup and resets the start to the day
            ' after the order date.
            If sender Is Nothing AndAlso IsDate(txtNgay.Text) Then txtSCTuNgay.Value = txtNgay.Value.Date.AddDays(1)
            ' The end is the start plus the count minus one, with a count of at least 1; a count
            ' of 5 from the 10th gives the 14th, and an empty count gives the start day itself.
            txtSCDenNgay.Value = txtSCTuNgay.Value.AddDays(Math.Max(Val(txtSCSoNgay.Text), 1) - 1)
        End If
        bDangNap_ = False
    End Sub

    Private Sub txtSCNgay_Validated(sender As Object, e As EventArgs) Handles txtSCSoNgay.Validated, txtSCTuNgay.Validated, txtSCDenNgay.Validated
        If sender Is txtSCSoNgay Then
            ' The day count is stored in the ini file under the form's name, so it is offered
            ' again next time, and the end date is then recomputed from the start.
            ModSystem.mIni_.WriteString(txtSCSoNgay.Name, Me.Name, Nothing) = txtSCSoNgay.Text
            SCNgay_ValueChanged(txtSCTuNgay, Nothing)
        End If
        ' The copy dates are reloaded after any of the three fields is left.
        LayNgaySaoChep()
    End Sub
#End Region

#Region "In, tra cứu, sao chép"
    Private Sub btnInCongKhai_PopupOpening(sender As Object, e As CancelEventArgs) Handles btnInCongKhai.PopupOpening
        ' The public-cost print settings are loaded each time the popup opens, with the body flag
        ' from ucHC as 1 or 0 and the current department.
        ucCK.NapThietLap(btnInCongKhai, , If(ucHC.LrCoThe, 1, 0), iMaKk_)
    End Sub

    Private Sub btnInCongKhai_PreProcessing(sender As Object, e As EventArgs) Handles btnInCongKhai.PreProcessing
        ' The print parameters are set just before printing, so they use the patient and
        ' department shown at that moment.
        ucCK.NapThamSo(sender, iMaKk_, sTenKk_, LrMaKcb, LrMaKhamBenh, LrMaDieuTri, LrNoiTru, If(chkKeDichVu.Checked, 1, 0), If(ucHC.LrCoThe, 1, 0), Nothing)
    End Sub

    Private Sub btnInTongHop_PopupOpening(sender As Object, e As CancelEventArgs) Handles btnInTongHop.PopupOpening
        ucSTH.NapThietLap(btnInTongHop, , If(ucHC.LrCoThe, 1, 0), iMaKk_)
    End Sub

    Private Sub btnInTongHop_PopupOpened(sender As Object, e As EventArgs) Handles btnInTongHop.PopupOpened
        ucSTH.Chon()
    End Sub

    Private Sub btnInTongHop_PreProcessing(sender As Object, e As EventArgs) Handles btnInTongHop.PreProcessing
        ucSTH.NapThamSo(sender, iMaKk_, sTenKk_, LrMaKcb, LrMaKhamBenh, LrMaDieuTri, LrNoiTru, If(chkKeDichVu.Checked, 1, 0), If(ucHC.LrCoThe, 1, 0), Nothing)
    End Sub

    ''' <summary>Prints only the requisition slips ticked in the list.</summary>
    Private Sub btnInPhieuLinh_PrePrintAll(sender As Object, e As PrePrintAllEventArgs) Handles btnInPhieuLinh.PrePrintAll
        Dim dt = TryCast(dgvInPL.DataSource, DataTable)
        ' Printing is cancelled when the list has no table or no row with chon = 1.
        If dt Is Nothing OrElse dt.Select("chon = 1").Length = 0 Then e.Cancel = True
    End Sub

    Private Sub btnInPhieuLinh_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnInPhieuLinh.PrintParamNeeded
        Dim dt = TryCast(dgvInPL.DataSource, DataTable)
        If dt Is Nothing Then Exit Sub
        ' The ticked slip ids are joined with commas; ticking slips 12 and 15 sends "12,15".
        e.Params.TrySetValue("maphieulinh", String.Join(",", dt.Select("chon = 1").Select(Function(r) r("maphieulinh").ToString)))
        e.Params.TrySetValue("makk", iMaKk_)
    End Sub

    Private Sub btnTraCuu_PopupOpening(sender As Object, e As CancelEventArgs) Handles btnTraCuu.PopupOpening
        ' Tag 0 means the lookup's settings must be read again (OnActivated resets it).
        If ValNothing(btnTraCuu.Tag) = 0 Then
            ucTraCuu.NapThietLap(btnTraCuu)
            ' Tag 1 makes later openings skip reloading the settings until OnActivated resets it.
            btnTraCuu.Tag = 1
        End If
    End Sub

    Private Sub btnTraCuu_PopupOpened(sender As Object, e As EventArgs) Handles btnTraCuu.PopupOpened
        ucTraCuu.Chon()
    End Sub

    Private Sub btnSaoChep_PopupOpened(sender As Object, e As EventArgs) Handles btnSaoChep.PopupOpened
        ' A Nothing sender makes SCNgay_ValueChanged reset the start to the day after the order
        ' date; the dates and then the lines to copy are loaded afterwards.
        SCNgay_ValueChanged(Nothing, Nothing)
        LayNgaySaoChep()
        LayChiTietSaoChep()
    End Sub

    ''' <summary>Opens or closes the list of lines to copy.</summary>
    Private Sub btnSCThuPhong_Click(sender As Object, e As EventArgs) Handles btnSCThuPhong.Click
        ' Tag "1" means the list is open, so each click switches it; Tag must already hold a
        ' value, or ToString fails.
        Dim bMo As Boolean = btnSCThuPhong.Tag.ToString <> "1"
        btnSCThuPhong.Tag = If(bMo, "1", "0")
        btnSCThuPhong.Image = If(bMo, My.Resources.r7, My.Resources.r5)
        dgvSCDanhSach.Visible = bMo
    End Sub
#End Region

#Region "Nghiệp vụ"
    ''' <summary>The specialist exam sheets: one button per template of phieukhammau, each opening frmPhieuKhamCK.</summary>
    Private Sub LoadButton()
        Dim dt As DataTable = duLieuLamViec_.LayBangTheoTen("phieukhammau", "", "", False, False, "", "id")
        ' The panel is cleared first so a reload doesn't duplicate buttons; with no table it stays
        ' empty.
        panButton.Controls.Clear()
        If dt Is Nothing Then Exit Sub
        For Each r As DataRow In dt.Rows
            ' The code and name are local to each pass, so each button's handler opens its own
            ' template.
            Dim sMa As String = r("ma").ToString, sTen As String = r("ten").ToString
            Dim btn As New Button With {.Text = sTen, .Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
            AddHandler btn.Click, Sub()
                                      ' The popup is closed before the exam-sheet form opens.
                                      btnPhieuKhamChuyenKhoa.HidePopup()
                                      OpenNewForm(New frmPhieuKhamCK(LrMaKcb, LrMaDieuTri, sMa, "frm" & sMa, sTen, "makcb", LrMaKcb, "madieutri", LrMaDieuTri), , True, Me)
                                  End Sub
            panButton.Controls.Add(btn)
            ' WinForms docks controls from the back of the z-order first, so bringing each new
            ' button to the front keeps the templates in table order from top to bottom.
            btn.BringToFront()
        Next
    End Sub

    Private Sub btnPhieuKhamChuyenKhoa_Click(sender As Object, e As EventArgs) Handles btnPhieuKhamChuyenKhoa.Click
        btnPhieuKhamChuyenKhoa.ShowPopup()
    End Sub

    ''' <summary>Outpatient prescription and consignment-store issue: the sheet opened on that store kind.</summary>
    Private Sub btnKedon_Click(sender As Object, e As EventArgs) Handles btnKedon.Click, btnNVXuatKyGui.Click
        ' Opening another store's sheet is refused with a message while this slip is being added
        ' or edited.
        If bThem_ OrElse bSua_ Then ThongBao.Hien(51042) : Return
        Dim bDon As Boolean = sender Is btnKedon
        ' A new instance of this same sheet is opened with the store kind chosen by the button and
        ' with this sheet's patient, surgery and consumption context.
        Dim Frm As New frmToDieuTri(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, If(bDon, LoaiKhoXuat.DonThuocBHYT, LoaiKhoXuat.KyGui), bPhongMo_, LrMaCTPT, LrTieuHao, LrNoiTru, iKieuKe_, 0, True, False)
        Frm.Text = CType(sender, Button).Text.Trim
        ' The form name tells the two uses apart, and it also names the section where ini settings
        ' are stored (as txtSCNgay_Validated does with Me.Name).
        Frm.Name = "frmToDieuTri" & If(bDon, "DT", "KG")
        Dim dlr As DialogResult = DialogResult.Cancel
        OpenNewForm(Frm, , True, Me, dlr)
        ' The orders are reloaded only when the child returns OK, which btnThoat does when that
        ' sheet changed orders and was opened modally.
        If dlr = DialogResult.OK Then LayYLenh(True)
    End Sub

    Private Sub btnNVThongTinYL_Click(sender As Object, e As EventArgs) Handles btnNVThongTinYL.Click
        OpenNewFormWBase(New WBase("frmThongTinYLenh", LrMaKcb, LrMaKhamBenh, LrMaDieuTri, True), , , True, Me)
    End Sub

    ' The consultation of the slip's orders, as a line needing one asks for it.
    Private Sub btnNVHoiChan_Click(sender As Object, e As EventArgs) Handles btnNVHoiChan.Click
        ' A consultation needs a saved slip and no slip edit in progress; the slip picked in
        ' cboSoPhieu is passed on.
        If iMaThanhToan_ = 0 OrElse bThem_ OrElse bSua_ Then Exit Sub
        OpenNewFormWBase(New WHoiChan(LrMaKcb, LrMaDieuTri, HoiChan.ChiDintheoToa, cboSoPhieu.SelectedValue), "", "", True, Me)
    End Sub

    Private Sub btnNVToTrinh_Click(sender As Object, e As EventArgs) Handles btnNVToTrinh.Click
        OpenNewFormWBase(New WBase("frmThuThuatLam"), , , True, Me)
    End Sub
#End Region

#Region "Biểu tượng trên lưới chi tiết"
    ''' <summary>The detail line under the cursor (Nothing on a header or the new row).</summary>
    Private Function DongHienTai() As DataRow
        ' Group header rows and the grid's new row have no order line behind them, so no row is
        ' returned for them.
        If dgvYLenh.CurrentRow Is Nothing OrElse oGridGrouper.IsGroupHeader(dgvYLenh.CurrentRow.Index) OrElse oGridGrouper.IsNewRow(dgvYLenh.CurrentRow.Index) Then Return Nothing
        Dim v = TryCast(dgvYLenh.CurrentRow.DataBoundItem, DataRowView)
        ' TryCast gives Nothing when the bound item is not a DataRowView.
        Return If(v Is Nothing, Nothing, v.Row)
    End Function

    ''' <summary>Deletes the current line (F7) with its related data, as a declined consultation does.</summary>
    Private Sub ptbXoaChiTiet_Click(sender As Object, e As EventArgs) Handles ptbXoaChiTiet.Click
        ' Lines can be deleted only in add or edit mode.
        If Not (bThem_ OrElse bSua_) Then Exit Sub
        Dim oDr As DataRow = DongHienTai()
        If oDr Is Nothing Then Exit Sub
        ' A line not yet in the database (Added or Detached) is only discarded locally, with no
        ' database call.
        If oDr.RowState = DataRowState.Added OrElse oDr.RowState = DataRowState.Detached Then
            bDangNap_ = True : bThemCT_ = False : bSuaCT_ = False
            ' The grid's edit is cancelled before the row is rejected; RejectChanges on an Added
            ' row removes it from its table.
            dgvYLenh.CancelEdit()
            oDr.RejectChanges()
            bDangNap_ = False
            Exit Sub
        End If
        ' Once the slip is signed (daky non-empty), saved lines can't be deleted.
        If oDrDortalor_("daky").ToString <> "" Then ThongBao.Hien(53093, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        If ThongBao.HienLap(52267, ModThietLap.iSoLanHoiThaoTac_) = MsgBoxResult.Cancel Then Exit Sub
        Dim sError As String = ""
        ' The related data is removed first; when that fails, the line itself is kept.
        If Not ClsThanhToan.XoaDuLieuLienQuanCt(LrMaKcb, oDr("mathanhtoanct"), sError) Then ThongBao.Hien(51002, sError) : Exit Sub
        ' The item id is sent only for service lines (ladichvu) and is DBNull for others.
        Dim objRets() As Object = duLieuLamViec_.StoredExecReturn("spdelthanhtoanct", sError, New String() {"thongbao1", "8", "thongbao2", "4000"},
                                  New Object() {"makcb", SqlDbType.NVarChar, LrMaKcb, "mathanhtoanct", SqlDbType.BigInt, oDr("mathanhtoanct"),
                                                "mathanhtoan", SqlDbType.Int, oDr("mathanhtoan"), "mahh", SqlDbType.Int, If(ValBoolean(oDr("ladichvu")), oDr("mahh"), DBNull.Value),
                                                "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, ""})
        ' The outcomes match the slip deletion: a call error, a nonzero procedure code with its
        ' text, or success.
        If sError <> "" Then
            ThongBao.Hien(52223, sError)
        ElseIf objRets(0) <> 0 Then
            ThongBao.Hien(objRets(0), objRets(1))
        Else
            ' When a PACS address is configured, the order is also deleted on that server through
            ' the helper's DELETE on its Bundle endpoint, keyed by the line id.
            If LrSystemCore.ModThietLap.sUrlInext.Trim.Length > 0 Then
                Dim pacsInext As New LrHelperCore.PacsInext(LrSystemCore.ModThietLap.sUrlInext & "/baseR4/Bundle/{0}", "DELETE")
                pacsInext.XoaChiDinhPacs(oDr("mathanhtoanct"))
            End If
            ' The audit text is built before Delete, while the row's values can still be read.
            Dim sLuuVet = LayDuLieuLuuVet(oDr, "chi tiết y lệnh {makcb}={" & LrMaKcb & "}", 0, sCotLuuVet_, True)
            bDangNap_ = True
            ' Delete and AcceptChanges with handlers muted remove the row locally without a
            ' pending change or a grid reaction.
            oDr.Delete()
            oDr.AcceptChanges()
            bDangNap_ = False
            LuuVetNguoiDung(DuLieuLV.UPDATE, sLuuVet, Me.Name)
            bThayDoi_ = True
            ' The slip total is recomputed from the grouping source, counting only rows whose
            ' header flag is 0 and formatting the sum with iDinhDangThanhTien_ decimals.
            txtCPCongPhieu.Text = FormatNumber(oGridGrouper.GroupingSource.Compute("SUM(thanhtien)", ColGrNames.IsGroupHeader & " = 0"), ModThietLap.iDinhDangThanhTien_, 0, False)
            ' The billing panel is reloaded only under the listed settings values.
            If ModThietLap.iCanhBaoHetTienTamUng_ = 2 OrElse ModThietLap.iCanhBaoHetTienTamUng_ = 4 OrElse iTinhLaiTien_ = 2 Then BGNapThanhToan(False)
        End If
    End Sub

    ''' <summary>Moves the current line one place up (or down), swapping its order number with its neighbour's.</summary>
    Private Sub ptbSapXep_Click(sender As Object, e As EventArgs) Handles ptbSapXepLen.Click, ptbSapXepLen.DoubleClick, ptbSapXepXuong.Click, ptbSapXepXuong.DoubleClick
        Dim oDr As DataRow = DongHienTai()
        ' Lines keep their place while one is being added or edited.
        If oDr Is Nothing OrElse bThemCT_ OrElse bSuaCT_ Then Exit Sub
        ' The neighbour is the grid row just above or below; current row 5 moving up targets row
        ' 4.
        Dim i As Integer = dgvYLenh.CurrentRow.Index + If(sender Is ptbSapXepLen, -1, 1)
        ' The move stops at the grid's ends, at a group header and at the new row, so a line never
        ' crosses into another group.
        If i < 0 OrElse i >= dgvYLenh.RowCount OrElse oGridGrouper.IsGroupHeader(i) OrElse oGridGrouper.IsNewRow(i) Then Exit Sub
        Dim oDr2 As DataRow = CType(dgvYLenh.Rows(i).DataBoundItem, DataRowView).Row
        ' The swap is saved to the database first, and the local rows change only when LuuSTT
        ' succeeds; lines with order numbers 3 and 4 end with 4 and 3.
        If Not LuuSTT(oDr("mathanhtoanct"), oDr2("stt"), oDr2("mathanhtoanct"), oDr("stt"), AiLam()) Then Exit Sub
        bDangNap_ = True
        Dim oStt = oDr("stt")
        oDr("stt") = oDr2("stt")
        oDr2("stt") = oStt
        ' Both rows are accepted so the swapped numbers don't show as pending edits.
        oDr.AcceptChanges()
        oDr2.AcceptChanges()
        bDangNap_ = False
    End Sub

    Private Sub ptbChonLoHan_Click(sender As Object, e As EventArgs) Handles ptbChonLoHan.Click
        Dim oDr As DataRow = DongHienTai()
        ' The lot chooser opens only for a real line while the slip is in add or edit mode.
        If oDr IsNot Nothing AndAlso (bThem_ OrElse bSua_) Then ChonLoHan(oDr, True)
    End Sub

    Private Sub ptbChonMauBP_Click(sender As Object, e As EventArgs) Handles ptbChonMauBP.Click, ptbChonViTriLayMauBP.Click
        Dim oDr As DataRow = DongHienTai()
        ' Both specimen pickers work only on a real line in add or edit mode.
        If oDr Is Nothing OrElse Not (bThem_ OrElse bSua_) Then Exit Sub
        ' The line is written back when it is left (RowValidated).
        If If(sender Is ptbChonMauBP, ChonMauBenhPham(oDr), ChonViTriLayMauBenhPham(oDr)) AndAlso Not bThemCT_ Then bSuaCT_ = True
    End Sub

    Private Sub ptbLieuDung_Click(sender As Object, e As EventArgs) Handles ptbLieuDung.Click, btnNVSuDungThuoc.Click
        Dim oDr As DataRow = DongHienTai()
        ' A line not yet saved has no detail id, so the dosage screen can't open for it.
        If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) Then Exit Sub
        Dim frm As New frmChiTietLieuDung(LrMaKcb, txtNgay.Value, iMaThanhToan_, oDr("mathanhtoanct"), oDr("tendonvitinh").ToString, oDr("tenduongdung").ToString)
        frm.ShowDialog(Me)
    End Sub

    Private Sub ptbThuocADR_Click(sender As Object, e As EventArgs) Handles ptbThuocADR.Click
        Dim oDr As DataRow = DongHienTai()
        If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) Then Exit Sub
        Dim frm As New frmADR(oDr("mathanhtoanct"))
        frm.ShowDialog(Me)
    End Sub

    Private Sub ptbThuocTuongTac_Click(sender As Object, e As EventArgs) Handles ptbThuocTuongTac.Click
        Dim oDr As DataRow = DongHienTai()
        ' The stored prescribing reason is shown only when it is not empty.
        If oDr IsNot Nothing AndAlso oDr("lydokedon").ToString <> "" Then ThongBao.Hien(oDr("lydokedon").ToString)
    End Sub

    Private Sub ptbThongTinThuoc_Click(sender As Object, e As EventArgs) Handles ptbThongTinThuoc.Click
        Dim oDr As DataRow = DongHienTai()
        ' The drug information screen opens on the current line's item id.
        If oDr IsNot Nothing Then OpenNewFormWBase(New WDMTTThuoc() With {.mahh = oDr("mahh")}, "", "", True, Me, DialogResult.Cancel, False)
    End Sub

    Private Sub ptbThuocDieuTriVetThuongTaiPhat_Click(sender As Object, e As EventArgs) Handles ptbThuocDieuTriVetThuongTaiPhat.Click
        ' The recurrent-wound drugs screen needs a loaded patient code.
        If LrMaKcb = "" Then Exit Sub
        Dim frm As New frmThuocDieuTriVetThuongTaiPhat(LrMaKcb)
        frm.ShowDialog(Me)
    End Sub

    Private Sub ptbGopGhiChu_Click(sender As Object, e As EventArgs) Handles ptbGopGhiChu.Click
        ' Notes can be merged only for a saved slip with no line edit in progress, and the lines
        ' are reloaded when the screen returns OK.
        If iMaThanhToan_ = 0 OrElse bThemCT_ OrElse bSuaCT_ Then Exit Sub
        Dim frm As New frmGopGhiChu(iMaThanhToan_, chkKeThuoc.Checked)
        If frm.ShowDialog(Me) = DialogResult.OK Then LayChiTiet()
    End Sub

    ''' <summary>
    ''' Ctrl+D: transfers the current procedure line to the operating room, as ordering one does (the surgery record
    ''' made with the room and methods ChuyenMoKhiChiDinh chose); a line already transferred is left as it is.
    ''' </summary>
    Private Sub ptbChuyenMo_Click(sender As Object, e As EventArgs) Handles ptbChuyenMo.Click
        Dim oDr As DataRow = DongHienTai()
        ' Only procedure lines not yet transferred can be transferred, and never while a line is
        ' being edited.
        If oDr Is Nothing OrElse bThemCT_ OrElse bSuaCT_ OrElse Not ValBoolean(oDr("phauthuat")) OrElse ValBoolean(oDr("chuyenmo")) Then Exit Sub
        ' The right is checked first; ChuyenMoKhiChiDinh then picks the room and methods into the
        ' PT fields used below, and False from it stops the transfer.
        If CheckQuyen(LoaiQuyen.CNangConTrong_, "ChuyenPhongMo", ChucNang.DoiVoi_) = False OrElse Not ChuyenMoKhiChiDinh(CInt(oDr("mahh"))) Then Exit Sub
        ' When the surgery is to be completed at once, a time clash found by PTKiemTraTrungGio
        ' stops the transfer.
        If bPTHoanTatMo_ AndAlso PTKiemTraTrungGio(ucHC.LrMaKCB, oDr("mathanhtoanct"), oPTNgayBatDau_, oPTNgayKetThucMo_, oPTNgayKetThucTH_, sPTNguoiThucHien) Then Exit Sub
        Dim sError As String = ""
        ' A new surgery code comes from fSinhMa, and the line's dauphieu prefixes it to form the
        ' second code passed below.
        Dim sMaPhauThuat As String = fSinhMa("phauthuat", "maphauthuat", , , New String("0"c, 6))
        If PTChuyenMoKhiThemMoi(oDr("ct"), ucHC.LrMaKCB, sMaPhauThuat, oDr("dauphieu").ToString & sMaPhauThuat, LrMaKhamBenh, LrMaDieuTri,
                                txtNgay.Value, oDr("mathanhtoan"), oDr("mathanhtoanct"), oDrDortalor_("makk"), iPTMaKkm_, iPTMaPhong_, oDr("mahh"),
                                bPTTaiKhoa_, txtNgay.Value, oPTNgayBatDau_, oPTNgayKetThucMo_, iPTMaHinhThucPT_, iPTMaCalralixPhapPT_, iPTMaCalralixPhapTD_,
                                oDr("tyle"), iPTThuongQuy, sPTNguoiThucHien, 0, False, True, sError) Then
            ' On success the local line mirrors the new surgery record and is accepted as
            ' unchanged.
            oDr("makk") = iPTMaKkm_
            oDr("tenkk") = sPTTenKkm_
            oDr("chuyenmo") = True
            oDr("duyetmo") = bPTTaiKhoa_
            oDr("taikhoa") = bPTTaiKhoa_
            oDr("hoantatmo") = bPTHoanTatMo_
            oDr.AcceptChanges()
            ' The icon shows the most advanced state: completed first, then done in the
            ' department, otherwise awaiting approval.
            ptbChuyenMo.BackgroundImage = If(bPTHoanTatMo_, My.Resources.Ok, If(bPTTaiKhoa_, My.Resources.Duyet, My.Resources.ChoDuyet))
        End If
    End Sub

    ''' <summary>The surgery report (Ctrl+T) of the procedure lines.</summary>
    Private Sub ptbToTrinh_Click(sender As Object, e As EventArgs) Handles ptbToTrinh.Click
        btnNVToTrinh_Click(sender, e)
    End Sub

    ''' <summary>The operating-room costs of the current procedure line: the sheet opened on its consumables.</summary>
    Private Sub ptbChiPhi_Click(sender As Object, e As EventArgs) Handles ptbChiPhi.Click
        Dim oDr As DataRow = DongHienTai()
        If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) OrElse bThemCT_ OrElse bSuaCT_ Then Exit Sub
        ' The sheet is opened again on the line's detail id with the consumption flag set, so it
        ' lists the operating-room supplies of that procedure.
        Dim Frm As New frmToDieuTri(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, 0, True, oDr("mathanhtoanct"), True, LrNoiTru, iKieuKe_, 0, True, False)
        Frm.Text = "PHÒNG MỔ: Kê tiêu hao"
        Frm.Name = "frmToDieuTriPMTH"
        OpenNewForm(Frm, , True, Me)
    End Sub
#End Region

#Region "Màn hình khác, khoản, phụ thu, chuyển mổ"
    ''' <summary>
    ''' The buttons that open a screen of the hospital program standing in no part (WBase makes it by class name, so
    ''' nothing opens here): pharmacist's notes, the department allowed to edit costs, treatment history, insurance
    ''' card, other exam and relatives' information, the eye test, sending a service to another hospital.
    ''' </summary>
    Private Sub ManHinhKhac_Click(sender As Object, e As EventArgs) Handles btnDuocGhiChu.Click, btnNVChonKhoaSua.Click, btnNVLichSuDieuTri.Click, btnNVSuaThe.Click,
                                                                            btnNVThongTinKhamKhac.Click, btnNVThongTinNguoiNha.Click, btnXTDoThiLuc.Click, ptbChuyenDichVu.Click
        ' Every screen here needs a loaded patient code; the eye test also closes the treatment
        ' popup it was picked from.
        If LrMaKcb = "" Then Exit Sub
        If sender Is btnXTDoThiLuc Then btnXuTri.HidePopup()
        Dim w As WBase
        If sender Is btnDuocGhiChu Then
            w = New WBase("frmDuocGhiChu", LrMaKcb, iMaThanhToan_)
        ElseIf sender Is btnNVChonKhoaSua Then
            w = New WBase("frmChonKhoaSua", LrMaKcb, LrMaDieuTri)
        ElseIf sender Is btnNVLichSuDieuTri Then
            w = New WBase("frmLichSuDieuTri", LrMaKcb)
        ElseIf sender Is btnNVSuaThe Then
            w = New WBase("frmSuaThe", LrMaKcb)
        ElseIf sender Is btnNVThongTinKhamKhac Then
            w = New WBase("frmThongTinKhamKhac", LrMaKcb, LrMaKhamBenh, LrMaDieuTri)
        ElseIf sender Is btnNVThongTinNguoiNha Then
            w = New WBase("frmThongTinNguoiNha", LrMaKcb)
        ElseIf sender Is btnXTDoThiLuc Then
            w = New WBase("frmDoThiLuc", LrMaKcb, LrMaKhamBenh, LrMaDieuTri)
        Else
            ' The last branch serves ptbChuyenDichVu, which needs a saved line.
            Dim oDr As DataRow = DongHienTai()
            If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) Then Exit Sub
            w = New WBase("frmChuyenDichVu", LrMaKcb, oDr("mathanhtoanct"))
        End If
        ' dlr stays Cancel unless the opened screen returns OK.
        Dim dlr As DialogResult = DialogResult.Cancel
        OpenNewFormWBase(w, , , True, Me, dlr)
        ' A changed card or a service sent away changes the patient header or the lines.
        If dlr = DialogResult.OK AndAlso sender Is btnNVSuaThe Then ucHC.NapBenhNhan(LrMaKcb, LrMaKhamBenh, LrMaDieuTri)
        If dlr = DialogResult.OK AndAlso sender Is ptbChuyenDichVu Then LayChiTiet()
    End Sub

    ''' <summary>Ordering from the service tree (a screen in no part) adds lines: refused while the slip is edited, the orders reloaded after OK.</summary>
    Private Sub btnNVCayDichVu_Click(sender As Object, e As EventArgs) Handles btnNVCayDichVu.Click, btnNVCayDichVu1.Click
        ' The edit refusal comes first, then the patient and transfer checks, as in btnThem_Click.
        If bThem_ OrElse bSua_ Then ThongBao.Hien(51042) : Return
        If LrMaKcb = "" OrElse ucHC.DaChuyenKhoa(LrNoiTru, True) Then Exit Sub
        Dim dlr As DialogResult = DialogResult.Cancel
        OpenNewFormWBase(New WBase("frmCayDichVu", LrMaKcb, LrMaKhamBenh, LrMaDieuTri, iMaThanhToan_), , , True, Me, dlr)
        If dlr = DialogResult.OK Then LayYLenh(True)
    End Sub

    ''' <summary>The lab and imaging results of the treatment: the treatment-sheet picker (009) in its results mode.</summary>
    Private Sub btnNVKetQuaCLS_Click(sender As Object, e As EventArgs) Handles btnNVKetQuaCLS.Click
        If LrMaKcb = "" Then Exit Sub
        OpenNewFormWBase(New WBase("frmPhieuDieuTriChon", KieuChonPhieuDieuTri.KetQuaCLS, LrMaKcb, LrMaKhamBenh, LrMaDieuTri, txtNgay.Value), , , True, Me)
    End Sub

    ''' <summary>Moves the current line to another account (khoản), as the order information screen (019) does.</summary>
    Private Sub btnNVChuyenKhoan_Click(sender As Object, e As EventArgs) Handles btnNVChuyenKhoan.Click
        ' Moving a line is refused with a message while the slip is being edited.
        If bThem_ OrElse bSua_ Then ThongBao.Hien(51042) : Return
        Dim oDr As DataRow = DongHienTai()
        If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) Then Exit Sub
        Dim sLoi As String = ""
        Me.Cursor = Cursors.WaitCursor
        ' The accounts the line's item may be moved to are read by its detail id.
        Dim dtKhoan As DataTable = duLieuLamViec_.StoredToDatatable("getkhoantheohh", sLoi, "mathanhtoanct", SqlDbType.NVarChar, oDr("mathanhtoanct").ToString, "LayCa", SqlDbType.Bit, 1)
        ' A missing table or an error text shows the load failure and opens no chooser.
        If dtKhoan Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
        Else
            Dim frm As New frmNhapGiaTri("Chọn khoản cần chuyển", NhapGiaTri.MotBang, "Chọn khoản:", Nothing, dtKhoan, "makhoan,tenkhoan",
                                         "makhoan|H=Mã|W=80|A=32;tenkhoan|H=Tên|W=FILL;", New Size(400, 250), False, True, Me.Name & "ChuyenKhoanThanhToan")
            If frm.ShowDialog(Me) = DialogResult.OK Then
                ' The move uses the account chosen in the dialog; success shows a message and
                ' reloads the orders, and failure shows the returned error.
                If ClsThanhToan.ChuyenKhoanTT(LrMaKcb, oDr("mathanhtoanct").ToString, frm.GiaTri("makhoan").ToString, ChuyenKhoanOptions.None, sLoi, 0) Then
                    ThongBao.Hien(51003)
                    LayYLenh(True)
                Else
                    ThongBao.Hien(55055, sLoi)
                End If
            End If
        End If
        ' Every path through the method reaches this line, so the wait cursor is always cleared.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The surcharge of the current line (thanhtoanct.tlcophuthu: có / không / theo danh mục), as the billing screen
    ''' (011) sets it; the patient's money is recalculated.
    ''' </summary>
    Private Sub mnuTlPhuThu_Click(sender As Object, e As EventArgs) Handles mnuCoPhuThu.Click, mnuKhongCoPhuThu.Click, mnuPhuThuTheoDM.Click
        Dim oDr As DataRow = DongHienTai()
        ' A saved line is needed, and no line edit may be in progress.
        If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) OrElse bThemCT_ OrElse bSuaCT_ Then Exit Sub
        Dim sLoi As String = ""
        ' A fresh copy of the line's thanhtoanct row is read by its id, so only tlcophuthu is
        ' changed on it.
        Dim dt As DataTable = duLieuLamViec_.LayBangTheoTenThamSo("thanhtoanct", sLoi, "mathanhtoanct = @ma", "ma", SqlDbType.BigInt, CLng(oDr("mathanhtoanct")))
        If dt IsNot Nothing AndAlso sLoi = "" AndAlso dt.Rows.Count > 0 Then
            ' The three menu items write True, False or DBNull; the catalogue choice writes
            ' DBNull.
            dt.Rows(0)("tlcophuthu") = If(sender Is mnuCoPhuThu, CObj(True), If(sender Is mnuKhongCoPhuThu, CObj(False), DBNull.Value))
            duLieuLamViec_.CNDatatable(dt, "thanhtoanct", sLoi)
            ' The audit records the change with its success or its error text.
            LuuVetNguoiDung(DuLieuLV.UPDATE, "{" & LrMaKcb & "} Sửa thiết lập tiền phụ thu trên chi phí [" & oDr("tenhh").ToString & "] thành [" & CType(sender, ToolStripItem).Text & "]" &
                            If(sLoi = "", " thành công.", " thất bại. Lỗi: " & sLoi), Me.Name)
            ' The patient's money is recalculated only after the write succeeds.
            If sLoi = "" Then ClsThanhToan.TinhTienBN(LrMaKcb, TinhTienBNOptions.TinhLaiTien, sLoi)
        End If
        ' On any error the menu checks and the billing panel stay as they were.
        If sLoi <> "" Then ThongBao.Hien(51002, sLoi) : Exit Sub
        ' The items act like radio buttons: only the clicked one is left checked.
        For Each m In {mnuCoPhuThu, mnuKhongCoPhuThu, mnuPhuThuTheoDM}
            m.Checked = m Is sender
        Next
        BGNapThanhToan(False)
    End Sub

    ''' <summary>
    ''' Drugs and supplies ordered with the current line (in-hospital or outside): the sheet opened on that line, as
    ''' the operating-room costs are (a nonzero detail id loads the lines ordered with it).
    ''' </summary>
    Private Sub mnuThuocKemTheo_Click(sender As Object, e As EventArgs) Handles mnuThuocKemTheoNoi.Click, mnuThuocKemTheoNgoai.Click
        Dim oDr As DataRow = DongHienTai()
        ' The sheet for accompanying drugs can't open while the slip is in add or edit mode.
        If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) OrElse bThem_ OrElse bSua_ Then Exit Sub
        Dim bNoi As Boolean = sender Is mnuThuocKemTheoNoi
        ' In-hospital uses this sheet's store kind and outside uses the insurance prescription
        ' kind, both loaded for the line's detail id.
        Dim Frm As New frmToDieuTri(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, If(bNoi, iLoaiKhoXuat_, LoaiKhoXuat.DonThuocBHYT), bPhongMo_, oDr("mathanhtoanct"), True, LrNoiTru, iKieuKe_, 0, True, False)
        Frm.Text = CType(sender, ToolStripItem).Text
        ' The name suffix keeps the two uses' stored settings apart.
        Frm.Name = "frmToDieuTriKT" & If(bNoi, "N", "NG")
        Dim dlr As DialogResult = DialogResult.Cancel
        OpenNewForm(Frm, , True, Me, dlr)
        If dlr = DialogResult.OK Then LayYLenh(True)
    End Sub

    ''' <summary>Routes the current service line again to where it is done (the icon shows only with routing on).</summary>
    Private Sub ptbChuyenNoiLam_Click(sender As Object, e As EventArgs) Handles ptbChuyenNoiLam.Click
        Dim oDr As DataRow = DongHienTai()
        If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) OrElse bThemCT_ OrElse bSuaCT_ Then Exit Sub
        Dim sLoi As String = ""
        ' The lines are reloaded only when routing succeeds; a False result shows a message only
        ' when there is error text.
        If PhanLuongDV(oDr("mathanhtoan"), oDr("mathanhtoanct"), sLoi) Then
            LayChiTiet()
        ElseIf sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
        End If
    End Sub

    ''' <summary>Makes the surcharge adjustment of the current line and shows its amount, as saving a line does.</summary>
    Private Sub ptbDieuChinhPhuThu_Click(sender As Object, e As EventArgs) Handles ptbDieuChinhPhuThu.Click
        Dim oDr As DataRow = DongHienTai()
        If oDr Is Nothing OrElse IsDBNull(oDr("mathanhtoanct")) OrElse bThemCT_ OrElse bSuaCT_ Then Exit Sub
        ' The adjustment is made first and then read back from the dieuchinh rows the query
        ' selects for this line.
        ModLinhHel.TuDongDieuChinh(oDr("mathanhtoanct"))
        ' The amount is shown only when the grid table has a tiendcphuthu column.
        If oDr.Table.Columns.Contains("tiendcphuthu") Then
            Dim dt As DataTable = duLieuLamViec_.LayBangTheoTenThamSo("dieuchinh", "", "mathanhtoanct = @ma AND maloaidc = 2", "ma", SqlDbType.BigInt, CLng(oDr("mathanhtoanct")))
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                bDangNap_ = True
                ' The adjustment amounts are summed into the line with handlers muted and accepted
                ' as unchanged.
                oDr("tiendcphuthu") = dt.Compute("SUM(sotien)", "")
                oDr.AcceptChanges()
                bDangNap_ = False
            End If
        End If
        ' The billing panel is reloaded even when no amount was read back.
        BGNapThanhToan(False)
    End Sub

    ''' <summary>
    ''' Undoes the transfer to the operating room of every procedure line of the slip: their surgery records, while
    ''' the patient isn't returned nor the surgery completed (PTTrangThai), are deleted as the procedures worklist
    ''' deletes one.
    ''' </summary>
    Private Sub ptbHuyChuyenMo_Click(sender As Object, e As EventArgs) Handles ptbHuyChuyenMo.Click
        ' Undoing needs a saved slip and no line edit in progress.
        If iMaThanhToan_ = 0 OrElse bThemCT_ OrElse bSuaCT_ Then Exit Sub
        Dim sLoi As String = ""
        Dim dt As DataTable = duLieuLamViec_.LayBangTheoTenThamSo("phauthuat", sLoi, "makcb = @makcb AND mathanhtoan = @ma AND chuyenmo = 1",
                                                                   "makcb", SqlDbType.NVarChar, LrMaKcb, "ma", SqlDbType.Int, iMaThanhToan_)
        If dt Is Nothing OrElse sLoi <> "" Then ThongBao.Hien(51002, sLoi) : Exit Sub
        ' When no surgery record of the slip is transferred, nothing happens.
        If dt.Rows.Count = 0 Then Exit Sub
        ' All surgery codes are joined with commas and deleted in one call; two records give
        ' "a,b".
        Dim sMaPhauThuat As String = String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r("maphauthuat").ToString))
        Dim dtCT As DataTable = oGridGrouper.DataSource
        ' The confirmation lists each transferred procedure line on its own row as " -
        ' maview-tenhh".
        Dim sTen As String = If(dtCT Is Nothing, "", String.Concat(dtCT.Select("phauthuat = 1 AND chuyenmo = 1").Select(Function(r) vbCrLf & " - " & r("maview").ToString & "-" & r("tenhh").ToString)))
        ' PTTrangThai is checked before the confirmation, so no question is asked when the records
        ' may not be deleted.
        If Not PTTrangThai(LrMaKcb, sMaPhauThuat, "11") OrElse ThongBao.HienLap(52360, iSoLanHoiKhiXoa_, sTen) = MsgBoxResult.Cancel Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim oKetQua = duLieuLamViec_.StoredExecReturn("spdelthuthuatlam", sLoi, New String() {"thongbao1", "8", "thongbao2", "4000"},
                                                      New Object() {"makcb", SqlDbType.NVarChar, LrMaKcb, "maphauthuat", SqlDbType.NVarChar, sMaPhauThuat,
                                                                    "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, ""})
        Me.Cursor = Cursors.Default
        ' The outcomes match the other deletions: a call error, a nonzero procedure code with its
        ' text, or success with an audit entry and reloaded lines.
        If sLoi <> "" Then
            ThongBao.Hien(52361, sLoi)
        ElseIf oKetQua(0) <> 0 Then
            ThongBao.Hien(oKetQua(0), oKetQua(1))
        Else
            LuuVetNguoiDung(DuLieuLV.UPDATE, "Hủy chuyển mổ {makcb}={" & LrMaKcb & "};{maphauthuat}={" & sMaPhauThuat & "}", Me.Name)
            bThayDoi_ = True
            LayChiTiet()
        End If
    End Sub
#End Region

End Class
