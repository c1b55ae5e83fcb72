' Click and menu handlers for the payment form's partial class. Most write actions follow one
' path: check rights unless _flgKhongKtQuyen is set, reload the ticket state with ReLoad so
' decisions use fresh database values, and ask the user to confirm. They then load the target row
' by mathuchi, change it, save with CNDatatable, log the outcome with LuuVetNguoiDungDb, and
' reload. Errors are collected in strError and shown once through ErrorMessage, usually from a
' GoTo_Error label at the end of the handler. The patient filter window _frmLocBN is created on
' first use, kept between clicks and cleared when it closes. _flgIgnore suppresses reloads and
' config writes while the form is filling its own controls.
Imports LrHelperCore
Imports LrSystemCore
Imports HDDTHelper

Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles the request to cancel a ticket. It sends the request if none is pending and
    ''' withdraws it if one is, after checking that the ticket is not locked and that nobody else
    ''' changed its state meanwhile.
    ''' </summary>
    Private Sub btnGuiDuyetHuy_Click(sender As Object, e As EventArgs) Handles btnGuiDuyetHuy.Click
        If _flgKhongKtQuyen = False AndAlso CheckQuyen(LoaiQuyen.KeToan, Quyens.CpGuiDuyetHuyThuChi, ChucNang.XemChiTiet) = False Then Exit Sub

        Dim strError As String = ""
        ' The flags are captured before the reload so that another user's change can be detected.
        ' For example, flgBefore False with DaGuiDuyetHuy True after the reload means someone else
        ' already sent the request, and the handler stops instead of toggling it back.
        Dim flgBefore As Boolean = DaGuiDuyetHuy
        Dim flgDaduyethuyBefore As Boolean = DaDuyetHuy

        ' A failed reload leaves the handler without any message from this method.
        If ReLoad(Datas.TrangThaiPhieu, True) = False Then
            Exit Sub

        ElseIf DaKhoaSo = True Then
            strError = "Phiếu đã được khóa sổ."
        ElseIf DaKhoaCaPhieu Then
            strError = "Phiếu đã được khóa ca."
        ElseIf DaGuiDuyetHuy AndAlso flgBefore = False Then
            strError = "Phiếu đã được gửi duyệt hủy vào " & CDate(_rDortalorPhieu("ngayguiduyethuy")).ToString("dd/MM/yyyy HH:mm") & "." & vbCrLf & "Xin vui lòng kiểm tra lại!"
        ElseIf DaGuiDuyetHuy = False AndAlso flgBefore Then
            strError = "Phiếu đã được hủy gửi duyệt hủy." & vbCrLf & "Xin vui lòng kiểm tra lại!"
        ElseIf DaDuyetHuy Then
            strError = "Phiếu đã được duyệt hủy vào " & CDate(_rDortalorPhieu("ngayduyethuy")).ToString("dd/MM/yyyy HH:mm") & "." & vbCrLf & "Xin vui lòng kiểm tra lại!"
        End If

        ' Any blocking state skips the direction-specific rights check and the confirmation, and
        ' goes straight to the error label.
        If ModPrirenorSys.IsNullOrEmpty(strError) = False Then GoTo GoTo_Error

        ' The right needed depends on direction: ThemMoi to send a request, Sua to withdraw one.
        ' Both are only checked after the view right above has passed.
        If _flgKhongKtQuyen = False Then
            If DaGuiDuyetHuy = False AndAlso CheckQuyen(LoaiQuyen.KeToan, Quyens.CpGuiDuyetHuyThuChi, ChucNang.ThemMoi) = False Then
                Exit Sub
            End If
            If DaGuiDuyetHuy AndAlso CheckQuyen(LoaiQuyen.KeToan, Quyens.CpGuiDuyetHuyThuChi, ChucNang.Sua) = False Then
                Exit Sub
            End If
        End If

        Dim strMsg As String = ""
        Dim strLuuVet As String = ""
        ' At this point DaGuiDuyetHuy equals flgBefore, because the checks above rejected any
        ' change since the snapshot. So the branch matches what the user saw on screen.
        If DaGuiDuyetHuy Then
            strMsg = "Bạn có chắc chắn muốn hủy gửi duyệt hủy cho phiếu [" & SoPhieu & "]?"
            strLuuVet = "{" & MaKCB & "} Hủy gửi duyệt hủy cho phiếu [" & SoPhieu & "] (mathuchi = " & MaThuChi & ")"
        Else
            strMsg = "Bạn có chắc chắn muốn gửi duyệt hủy cho phiếu [" & SoPhieu & "]?"
            strLuuVet = "{" & MaKCB & "} Gửi duyệt hủy cho phiếu [" & SoPhieu & "] (mathuchi = " & MaThuChi & ")"
        End If
        If MsgBox(strMsg, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The request lives as a separate row in thuchiduyethuy keyed by mathuchi. Withdrawing
            ' deletes that row and sending inserts it, so at most one row per ticket is expected,
            ' and both branches reject a table that contradicts the flag.
            Dim dt As DataTable = DB.LayBangTheoTen("thuchiduyethuy", strError, "mathuchi = " & MaThuChi)
            If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                strError = "Lỗi khi nạp dữ liệu bảng thuchiduyethuy: " & strError
                GoTo GoTo_Error
            End If

            If DaGuiDuyetHuy Then
                If dt.Rows.Count = 0 Then
                    strError = "Phiếu đã được gửi duyệt hủy trước trước đó, xin vui lòng kiểm tra lại."
                    GoTo GoTo_Error
                End If
                ' Delete only marks the row; the CNDatatable call below writes the removal to the
                ' database.
                dt.Rows(0).Delete()
            Else
                If dt.Rows.Count > 0 Then
                    strError = "Đã tồn tại dòng dữ liệu trong bảng thuchihuyduyet (Lỗi dữ liệu)."
                    GoTo GoTo_Error
                End If
                Dim r As DataRow = dt.NewRow
                r("mathuchi") = MaThuChi
                r("manvguiduyethuy") = iNguoiDungID_
                r("ngayguiduyethuy") = Now
                r("aiguiduyethuy") = AiLam()
                dt.Rows.Add(r)
            End If

            DB.CNDatatable(dt, "thuchiduyethuy", strError)
            ' The log entry is written whether or not the save worked, with the error text
            ' appended on failure.
            strLuuVet &= If(ModPrirenorSys.IsNullOrEmpty(strError), " thành công.", " thất bại. Lỗi: " & vbCrLf & strError)
            LuuVetNguoiDungDb(DB, DuLieuLV.KeToan, strLuuVet, KeyLuuVet)

            If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                strError = "Lỗi khi lưu dữ liệu: " & strError
                GoTo GoTo_Error
            End If

            ' DaGuiDuyetHuy still holds the state from before the save, so the message names the
            ' action just performed. The reload that follows refreshes the flag.
            MsgBox(If(DaGuiDuyetHuy, "Hủy gửi duyệt hủy", "Gửi duyệt hủy") & " thành công.")
            ReLoad(Datas.TrangThaiPhieu, True)
        End If

        Exit Sub
    GoTo_Error:
        If ModPrirenorSys.IsNullOrEmpty(strError) = False Then ErrorMessage(strError)
    End Sub

    Private Sub btnMatPhieu_Click(sender As Object, e As EventArgs) Handles btnMatPhieu.Click
        ' With no patient code, or with MaThuChi at Integer.MinValue (no ticket), the click does
        ' nothing.
        If ModPrirenorSys.IsNullOrEmpty(MaKCB) = True OrElse MaThuChi = Integer.MinValue Then

        Else
            If _flgKhongKtQuyen = False Then
                If CheckQuyen(LoaiQuyen.KeToan, QuyenCs, ChucNang.XemChiTiet) = False Then Exit Sub
            End If

            Dim matphieu As Boolean
            Dim strError As String = ""
            If ReLoad(Datas.DortalorPhieu, True) Then
                ' IsDBNull(value, False) falls back to False, so a null matphieu counts as not
                ' marked and the action offered is to mark it.
                matphieu = IsDBNull(_rDortalorPhieu("matphieu"), False)
                If MsgBox("Bạn có chắc chắn muốn " & If(matphieu, "hủy", "") & " đánh dấu mất phiếu cho phiếu " & DisplayedText(MaLoaiTc) & " " & SoPhieu & "?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The direction-specific right (ThemMoi to mark, Sua to unmark) is checked
                    ' only after the user confirms.
                    If _flgKhongKtQuyen = False Then
                        If matphieu Then
                            If CheckQuyen(LoaiQuyen.KeToan, Quyens.CpDanhDauMatPhieuThuChi, ChucNang.Sua) = False Then Exit Sub
                        Else
                            If CheckQuyen(LoaiQuyen.KeToan, Quyens.CpDanhDauMatPhieuThuChi, ChucNang.ThemMoi) = False Then Exit Sub
                        End If
                    End If

                    Dim dt As DataTable
                    dt = DB.LayBangTheoTen("thuchi", strError, "mathuchi = " & MaThuChi)
                    If ModPrirenorSys.IsNullOrEmpty(strError) = False OrElse dt Is Nothing Then
                        strError = "Lỗi khi nạp dữ liệu cuống phiếu: " & ModPrirenorSys.IsNullOrEmpty(strError, "Dữ liệu Nothing.")

                    ElseIf dt.Rows.Count = 0 Then
                        strError = "Phiếu " & SoPhieu & " không tồn tại hoặc đã bị xóa."
                    Else
                        ' Inverts the stored flag. A ticket currently marked gets CBool(0) =
                        ' False, and an unmarked ticket gets CBool(1) = True.
                        dt.Rows(0)("matphieu") = CBool(If(matphieu, 0, 1))
                        DB.CNDatatable(dt, TbNames.thuchi, strError)

                        Dim strLuuVet As String = "{" & MaKCB & "} " & If(matphieu, "Bỏ đ", "Đ") & "ánh dấu mất phiếu [" & SoPhieu & "] " & If(ModPrirenorSys.IsNullOrEmpty(strError), "thành công.", "thất bại. Lỗi: " & strError)
                        LuuVetNguoiDungDb(DB, DuLieuLV.KeToan, strLuuVet, KeyLuuVet)

                        If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                            strError = "Lỗi khi " & If(matphieu, "bỏ", "") & " đánh dấu mất phiếu: " & strError
                        Else
                            ' The form's row and status are refreshed only on success; after a
                            ' failure the form keeps showing the old values.
                            ReLoad(Datas.DortalorPhieu Or Datas.TrangThaiPhieu, True)
                        End If
                    End If
                End If
            End If

            If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                ErrorMessage(strError)
            End If
        End If
    End Sub

    Private Sub btnTtKhongTMat_Click(sender As Object, e As EventArgs) Handles btnTtKhongTMat.Click
        ' The non-cash window opens only when a ticket row is loaded and its tienmat value is
        ' false or null. A null tienmat falls back to False, so it is treated as non-cash.
        If _rDortalorPhieu Is Nothing OrElse IsDBNull(_rDortalorPhieu("tienmat"), False) Then
            ErrorMessage("Phiếu này được thanh toán bằng hình thức thanh toán tiền mặt, bạn không thể dùng chức năng này.")
        Else
            Dim dlgr As DialogResult = DialogResult.Cancel
            Dim wZone As WBase = Nothing
            Dim mCode As String = MaKCB
            Dim sFullName As String = SoPhieu

            ' ChiHo tickets get their own window. Every other type uses the general non-cash
            ' window, with a flag telling it whether the ticket is TamUng.
            If MaLoaiTc = MaLoaiTCs.ChiHo Then
                wZone = New WChiHoKhongThienMat(mCode, sFullName)
            Else
                wZone = New WThanhToanKhongThienMat(mCode, sFullName, MaLoaiTc = MaLoaiTCs.TamUng)
            End If

            OpenNewFormWBase(wZone, , , , , dlgr)

            ' The status is reloaded whatever the dialog returned, because the window may have
            ' changed the payment.
            ReLoad(Datas.TrangThaiPhieu, True)
        End If
    End Sub

    Private Sub btnHoaDonDT_Click(sender As Object, e As EventArgs) Handles btnHoaDonDT.Click
        SetCursor(Cursors.WaitCursor)

        Dim frm As New frmXuatHoaDon
        frm.NoiSuDung = NoiSuDungs.ChoThanhToan
        frm.MaKCBDef = MaKCB
        frm.MaThuChiDef = MaThuChi
        frm.StartPosition = FormStartPosition.CenterScreen

        ' The wait cursor set above is cleared by DoOpenWindow once the invoice form is shown. The
        ' form opens modeless, with this form as its owner.
        AddHandler frm.Shown, AddressOf DoOpenWindow
        frm.Show(Me)
    End Sub

    Private Sub btnDoiNhanVien_Click(sender As Object, e As EventArgs) Handles btnDoiNhanVien.Click
        If MaThuChi = Integer.MinValue Then Exit Sub
        ' Both rights are needed: view on this screen's QuyenCs and view on the change-staff
        ' function.
        If CheckQuyen(LoaiQuyen.KeToan, QuyenCs, ChucNang.XemChiTiet) = False OrElse CheckQuyen(LoaiQuyen.KeToan, Quyens.CpDoiNhanVienThuChi, ChucNang.XemChiTiet) = False Then Exit Sub

        Dim strError As String = ""
        Dim dtNv As DataTable = DB.StoredToDatatable("spgetdmnhanvientienich", strError)
        If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
            strError = "Lỗi khi nạp danh mục nhân viên: " & strError
            GoTo GoTo_Error
        End If

        ' Only in HoanTat or TaoLapPhieu mode is the lock state checked and the database updated.
        ' In other modes the choice is applied only to the in-memory row further down.
        If AccessFlag = AccessFlags.HoanTat OrElse AccessFlag = AccessFlags.TaoLapPhieu Then
            ReLoad(Datas.TrangThaiPhieu, True)
            If DaKhoaSo = True OrElse DaKhoaCaPhieu = True Then
                strError = "Phiếu đã được khóa sổ / khóa ca, bạn không thể đổi nhân viên."
                GoTo GoTo_Error
            End If
        End If

        Dim frm As New CommonComponents.frmInputExTextComboBox
        frm.Title = "Đổi nhân viên"
        frm.Prompt = "Chọn nhân viên"
        frm.ExTextComboBox.DataSource = dtNv
        frm.ExTextComboBox.ValueMember = "manv"
        frm.ExTextComboBox.DisplayMember = "tennv"
        frm.ExTextComboBox.CodeMember = "manv"
        ' Preselects the ticket's current staff member; a null manv falls back to the logged-in
        ' user's id.
        frm.ExTextComboBox.SelectedValue = IsDBNull(_rDortalorPhieu("manv"), iNguoiDungID_)

        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            GoTo GoTo_Exit
        End If

        ' The old values are read before the row is overwritten so that the log entry can show
        ' both old and new staff.
        Dim manvCu As Object = _rDortalorPhieu("manv")
        Dim tennvCu As String = _rDortalorPhieu("tennv").ToString

        If AccessFlag = AccessFlags.HoanTat OrElse AccessFlag = AccessFlags.TaoLapPhieu Then
            Dim dt As DataTable = DB.LayBangTheoTen("thuchi", strError, "mathuchi = " & MaThuChi)
            If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                strError = "Lỗi khi nạp dữ liệu thu chi: " & strError
                GoTo GoTo_Error
            ElseIf dt.Rows.Count = 0 Then
                strError = "Phiếu thu chi không tồn tại hoặc đã bị xóa: " & strError
                GoTo GoTo_Error
            End If

            ' Only manv is written to thuchi; tennv is display data and is updated in memory
            ' below.
            dt.Rows(0)("manv") = frm.ExTextComboBox.SelectedRow("manv")

            DB.CNDatatable(dt, "thuchi", strError)
            Dim strLuuVet As String = "{" & MaKCB & "} đổi nhân viên thu chi từ " & tennvCu & " (" & manvCu & ") thành " & frm.ExTextComboBox.SelectedRow("tennv").ToString & " (" & frm.ExTextComboBox.SelectedRow("manv").ToString & ")"
            LuuVetNguoiDungDb(DB, DuLieuLV.KeToan, strLuuVet, KeyLuuVet)

            If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                strError = "Lỗi khi đổi nhân viên: " & strError
                GoTo GoTo_Error
            End If

            MessageBox.Show("Đổi nhân viên thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Reached in every mode once the dialog returns OK and no save failed, so the screen shows
        ' the new staff even when nothing was saved.
        _rDortalorPhieu("manv") = frm.ExTextComboBox.SelectedRow("manv")
        _rDortalorPhieu("tennv") = frm.ExTextComboBox.SelectedRow("tennv")

    ' Both exit labels dispose the dialog; the normal path falls through into GoTo_Exit.
    GoTo_Exit:
        If frm IsNot Nothing Then frm.Dispose()
        Exit Sub
    GoTo_Error:
        If frm IsNot Nothing Then frm.Dispose()
        If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
            ErrorMessage(strError)
        End If
    End Sub

    Private Sub btnThuTheoGoi_Click(sender As Object, e As EventArgs) Handles btnThuTheoGoi.Click
        ErrorMessage("Chức năng chưa được hỗ trợ!")
    End Sub

    Private Sub btnLoc_Click(sender As Object, e As EventArgs) Handles btnLoc.Click
        ' The filter window is built once and reused. DoReset clears the field when the window
        ' closes, so the next click builds a new one and attaches fresh handlers.
        If _frmLocBN Is Nothing Then
            SetCursor(Cursors.WaitCursor)
            If MaLoaiTc = MaLoaiTCs.ChoThanhToan Then
                _frmLocBN = New DanhSachBN.frmDanhSachBn("DsCsThuTien") With {.MultiSelect = False, .Text = "Danh sách bệnh nhân", .Icon = My.Resources.IcoDsBenhNhan}
            Else
                ' Outside the ChoThanhToan case, ChiHo tickets use the ChiHo date-range view
                ' combined with TkChiHo for both options, and every other type uses the TamUng
                ' view.
                Dim opt As DanhSachBNs = If(MaLoaiTc = MaLoaiTCs.ChoThanhToan, DanhSachBNs.ViewCatRangeFrDateHaveHoaDon, If(MaLoaiTc = MaLoaiTCs.ChiHo, (DanhSachBNs.ViewCatRangeFrDateHaveChiHo Or DanhSachBNs.TkChiHo), DanhSachBNs.ViewCatRangeFrDateHaveTamUng))
                Dim opt2 As DanhSachBNs = If(MaLoaiTc = MaLoaiTCs.ChoThanhToan, DanhSachBNs.ViewCatRangeFrDate, If(MaLoaiTc = MaLoaiTCs.ChiHo, (DanhSachBNs.ViewCatRangeFrDateHaveChiHo Or DanhSachBNs.TkChiHo), DanhSachBNs.ViewCatRangeFrDateHaveTamUng))
                _frmLocBN = New DanhSachBN.frmDanhSachBn(opt, opt2)
            End If

            AddHandler _frmLocBN.FormClosed, AddressOf DoReset
            AddHandler _frmLocBN.Shown, AddressOf DoOpenWindow

            AddHandler _frmLocBN.MaKCBSelected, AddressOf DoLocBenhNhan
        End If

        ' Restores full opacity in case the reused window was left faded.
        If _frmLocBN.Opacity <> 1 Then
            _frmLocBN.Opacity = 1
        End If

        ' A hidden window opens as a popup anchored to the clicked button. A visible one toggles
        ' between minimized and normal on each click.
        If _frmLocBN.Visible = False Then
            DoShowPopup(_frmLocBN, sender)
        Else
            If _frmLocBN.WindowState = FormWindowState.Minimized Then
                _frmLocBN.WindowState = FormWindowState.Normal
            Else
                _frmLocBN.WindowState = FormWindowState.Minimized
            End If
        End If

    End Sub

    Private Sub btnKhoaSo_Click(sender As Object, e As EventArgs) Handles btnKhoaSo.Click
        ' Admins may choose either per-ticket locking or full book locking; other users get
        ' per-ticket only. The second argument is KhoaSoTheoTungPhieu when Shift is held and
        ' KhoaSoPhieuChon otherwise.
        Dim frm As New KhoaSo.frmKhoaSo(If(IsAdmin(), DsKhoaSos.KhoaSoTheoTungPhieu Or DsKhoaSos.KhoaSo, DsKhoaSos.KhoaSoTheoTungPhieu), If(Control.ModifierKeys = Keys.Shift, DsKhoaSos.KhoaSoTheoTungPhieu, DsKhoaSos.KhoaSoPhieuChon))

        If DoShowDialogPopup(frm, CType(btnKhoaSo, Control)) = DialogResult.Yes Then
            Dim strError As String = ""

            ' After a Yes result, the status is fetched again and the interface rebuilt so that
            ' the buttons reflect the new lock state.
            DoGetData(MaKCB, MaThuChi, Datas.TrangThaiPhieu, True, strError)
            If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                ErrorMessage(strError)
            End If

            InitInterface()
        End If
    End Sub

    Private Sub btnDieuChinhTong_Click(sender As Object, e As EventArgs) Handles btnDieuChinhTong.Click
        Dim frm As New DieuChinhTong.frmDieuChinhTong

        If DoShowDialogPopup(frm, sender) = DialogResult.Yes Then
            Dim strError As String = ""
            ' _flgIgnore is raised only if it was not already set, and lowered again afterwards.
            ' This keeps handlers that test it quiet while the reload fills controls, and leaves a
            ' True set by an outer caller untouched.
            Dim flgInit As Boolean = _flgIgnore
            If flgInit = False Then _flgIgnore = True
            DoGetData(MaKCB, MaThuChi, Datas.DuLieuTienBN, True, strError)
            If flgInit = False Then _flgIgnore = False

            If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                ErrorMessage(strError)
            End If
        End If
    End Sub

    Private Sub btnTinhLaiTien_Click(sender As Object, e As EventArgs) Handles btnTinhLaiTien.Click
        Dim strError As String = ""
        SetCursor(Cursors.WaitCursor)
        ' When the reload fails, strError stays empty, so only the interface refresh and cursor
        ' reset at the label run.
        If Not ReLoad(Datas.TrangThaiBN, True) Then
            'Do nothing
        ElseIf StInfo.DaThanhToan Then
            strError = "Bệnh nhân đã thanh toán ra viện, bạn không thể sử dụng chức năng này."
        Else
            ' Holding Ctrl also runs spupdatelechct before the recalculation, with both date
            ' bounds set to the registration date.
            If Control.ModifierKeys = Keys.Control Then
                DB.StoredExec("spupdatelechct", strError, _
                              "ngaydktu", SqlDbType.DateTime, StInfo.NgayDangKy, _
                              "ngaydkden", SqlDbType.DateTime, StInfo.NgayDangKy, _
                              "makcb", SqlDbType.NVarChar, MaKCB)
            End If
            ' NoReload is passed because the form reloads everything itself with ReLoad() right
            ' after.
            ClsThanhToan.TinhTienBNdb(DB, MaKCB, TinhTienBNOptions.NoReload, strError)
            If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
                GoTo GoTo_Error
            End If

            ReLoad()
        End If

' Every path reaches this label, including success, so the interface is rebuilt and the cursor
' reset each time.
GoTo_Error:
        InitInterface()
        SetCursor()
        If ModPrirenorSys.IsNullOrEmpty(strError) = False Then
            ErrorMessage(strError)
        End If
    End Sub

    Private Sub cmsDortalorPhieu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsHeader.Opening
        ' The detail-style menu item is usable only in ticket-viewing mode.
        mnuKieuChiTiet.Enabled = Me._viewMode = ViewModes.XemPhieu
    End Sub

    Private Sub btnPrint_PrePrintAll(sender As Object, e As LrHelperCore.PrePrintAllEventArgs) Handles btnInPhieu.PrePrintAll, btnInHoaDon.PrePrintAll, btnInChiPhi.PrePrintAll
        If _flgKhongKtQuyen = False Then
            If CheckQuyen(LoaiQuyen.KeToan, QuyenCs, ChucNang.XemChiTiet) = False OrElse CheckQuyen(LoaiQuyen.KeToan, QuyenCs, ChucNang.ChucNang4) = False Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' One copy per loaded ticket, with a minimum of one. For example, 3 tickets in
        ' _lstDortalorPhieu gives SoLanIn = 3, and a null or empty list gives 1.
        e.SoLanIn = If(_lstDortalorPhieu Is Nothing OrElse _lstDortalorPhieu.Count = 0, 1, _lstDortalorPhieu.Count)

        If ModThietLap.iSuDungKySo_ <> 0 Then
            ' Only when digital signing is enabled does the print button get a query for the daky
            ' flag. The {mathuchi} placeholder stays in the text as written.
            CType(sender, BtnPrint).LenhNapKySo = "SELECT daky FROM thuchi WITH (NOLOCK) WHERE mathuchi = {mathuchi}"
        End If
    End Sub

#Region "Cửa sổ lọc bệnh nhân, lựa chọn hiển thị"
    Private Sub DoReset(sender As Object, e As FormClosedEventArgs)
        ' A closed list is not reused; the next click builds a new one.
        _frmLocBN = Nothing
    End Sub

    Private Sub DoOpenWindow(sender As Object, e As EventArgs)
        ' The caller set the wait cursor before opening the window.
        SetCursor(Nothing)
    End Sub

    Private Sub DoLocBenhNhan(sender As Object, e As DanhSachBN.MaKCBSelectedEventArgs)
        NapBenhNhan(e.MaKCB)
    End Sub

    Private Sub chkNhoMayCon_CheckedChanged(sender As Object, e As EventArgs) Handles chkNhoMayCon.CheckedChanged
        If Not _flgIgnore AndAlso Not IsViewMode Then
            ' The checkbox state and the selected cost types are saved under MIniKey, but not
            ' while the form is filling controls or in view mode.
            mIni_.WriteString(KeyMiniCfgs.NhoLoaiChiPhi, MIniKey) = CStr(chkNhoMayCon.Checked)
            mIni_.WriteString(KeyMiniCfgs.LoaiChiPhiThu, MIniKey) = mtsLoaiChiPhi.SelectedString
        End If
    End Sub

    Private Sub mtsLoaiChiPhi_PopupOpened(sender As Object, e As EventArgs) Handles mtsLoaiChiPhi.PopupOpened
        ' The selection is saved when the popup opens so that the value from before the user's
        ' edit stays available.
        _mtsLoaiChiPhiBkSel = mtsLoaiChiPhi.SelectedString
    End Sub

    Private Sub mnuChonTong_Click(sender As Object, e As EventArgs) Handles mnuChonTongChiPhi.Click, mnuChonTongSauTru.Click
        ' Both menu items share this handler: the sender decides the mode, and the two check marks
        ' are kept mutually exclusive.
        _chonTongChiPhi = If(sender Is mnuChonTongSauTru, ChonTongChiPhis.TongSauTru, ChonTongChiPhis.TongChiPhi)
        mnuChonTongChiPhi.Checked = (_chonTongChiPhi = ChonTongChiPhis.TongChiPhi)
        mnuChonTongSauTru.Checked = (_chonTongChiPhi = ChonTongChiPhis.TongSauTru)
        ' The totals are reloaded only when money data is already loaded and the form is not
        ' filling its own controls.
        If Not _flgIgnore AndAlso _rTienBN IsNot Nothing Then ReLoad(Datas.DuLieuTienBN)
    End Sub

    Private Sub mnuXemAiLam_Click(sender As Object, e As EventArgs) Handles mnuXemAiLam.Click
        If _rDortalorPhieu Is Nothing Then Return
        LrHelperCore.ModJalnolioHel.ShowAiLam(_rDortalorPhieu("ailam").ToString())
    End Sub

    Private Sub mnuXemLuuVet_Click(sender As Object, e As EventArgs) Handles mnuXemLuuVet.Click
        Dim frLuuVet = New LrHelperCore.frmLuuVetNguoiDung With {.TenMenu_ = KeyLuuVet}
        frLuuVet.ShowDialog(Me)
    End Sub

    Private Sub rbbView_CheckedChanged(sender As Object, e As EventArgs) Handles rbbLapPhieu.CheckedChanged, rbbXemPhieu.CheckedChanged
        If _flgIgnore Then Return
        ' Only the newly checked button reloads, once.
        If rbbLapPhieu.Checked AndAlso _viewMode <> ViewModes.LapPhieu Then
            ' The mode is set before InitInterface so that the interface is built for the new mode
            ' before its data is reloaded.
            _viewMode = ViewModes.LapPhieu
            InitInterface()
            ReLoad(Datas.NapLaiLapPhieu)
        ElseIf rbbXemPhieu.Checked AndAlso _viewMode <> ViewModes.XemPhieu Then
            _viewMode = ViewModes.XemPhieu
            InitInterface()
            ReLoad(Datas.NapLaiXemPhieu)
        End If
    End Sub
#End Region

End Class
