' Button and field handlers for the receipt and payment slip form. The current slip and patient
' are identified by MaKCB and MaThuChi, and Integer.MinValue in MaThuChi means no slip is loaded.
' Most handlers collect an error in a local string s, jump to EndProc on failure, and show that
' text once with ErrorMessage. Edits reload the slip row from the thuchi table, save it with
' DB.CNDatatable, and write an audit entry through ModQuavoVia.LuuVetNguoiDungDb. They then call
' ReLoad for the affected part so the cached row _rDortalorPhieu and the screen match the database
' again.
Imports LrHelperCore
Imports LrHelperCore.ModQuavoVia
Imports CommonComponents
Imports LrHelpers
Imports LrSystemCore
Imports LrSystemCore.ControlHelper
Imports LrSystemCore.Linh_ModPhanQuyen
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModGiapCom
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModOpenForm
Imports LrSystemCore.ModThietLap

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Package-collection popup, created on first use by btnThuTheoGoi_Click and reused while the
    ''' form lives.
    ''' </summary>
    Protected WithEvents _frmChonGoiDeThu As frmChonGoiDeThu

    Private Sub btnMatPhieu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMatPhieu.Click
        ' Needs a patient key and a loaded slip, because MaThuChi = Integer.MinValue means no
        ' slip.
        If IsNullOrEmpty(MaKCB) OrElse MaThuChi = Integer.MinValue Then Return
        If _flgKhongKtQuyen = False AndAlso CheckQuyen(LoaiQuyen.Tiepnhan, Me.QuyenCs) = False Then Return

        Dim s As String = ""
        ' Refreshes _rDortalorPhieu first so the toggle starts from the stored flag rather than a
        ' stale one, and stops if the refresh fails.
        If ReLoad(Datas.DortalorPhieu) = False Then Return
        Dim matphieu As Boolean = IsDBNull(_rDortalorPhieu("matphieu"), False)

        ' The prompt adds "hủy" when the slip is already marked, so the same question covers both
        ' marking and unmarking.
        If MsgBox("Bạn có chắc chắn muốn " & If(matphieu, "hủy", "") & " đánh dấu mất phiếu cho phiếu " & DisplayedText(MaLoaiTc) & " " & SoPhieu & "?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Setting _flgKhongKtQuyen skips both checks; otherwise unmarking needs the Xoa right
            ' on CpDanhDauMatPhieuThuChi and marking needs the CoPhai right.
            If _flgKhongKtQuyen = False Then
                If matphieu = True Then
                    If CheckQuyen(LoaiQuyen.Tiepnhan, Quyens.CpDanhDauMatPhieuThuChi, ChucNang.Xoa) = False Then Return
                Else
                    If CheckQuyen(LoaiQuyen.Tiepnhan, Quyens.CpDanhDauMatPhieuThuChi, ChucNang.CoPhai) = False Then Return
                End If
            End If

            ' Edits a freshly loaded row keyed by mathuchi instead of the cached row, so the save
            ' carries the database's current values for the other columns.
            Dim dt As DataTable = DB.LayBangTheoTen("thuchi", s, "mathuchi = " & CStr(MaThuChi))
            ' An error text or a Nothing table counts as a load failure; the second argument of
            ' IsNullOrEmpty supplies the message used when s itself is empty.
            If Not IsNullOrEmpty(s) OrElse dt Is Nothing Then
                s = "Lỗi khi nạp dữ liệu cuống phiếu: " & IsNullOrEmpty(s, "Dữ liệu Nothing.")
            ElseIf dt.Rows.Count = 0 Then
                s = "Phiếu " & SoPhieu & " không tồn tại hoặc đã bị xóa."
            Else
                ' Writes the opposite of the flag read earlier: a slip read as unmarked (False) is
                ' saved as True.
                dt.Rows(0).Item("matphieu") = Not matphieu
                DB.CNDatatable(dt, TbNames.thuchi, s)

                ' The audit entry is written whether the save succeeded or failed, and a failure
                ' carries the save error in its text.
                Dim s2 As String = "{" & MaKCB & "} " & If(matphieu, "Bỏ đánh dấu", "Đánh dấu") & " mất phiếu [" & SoPhieu & "] " & If(IsNullOrEmpty(s), "thành công.", "thất bại. Lỗi: " & s)
                ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.Tiepnhan, s2, KeyLuuVet)
                If Not IsNullOrEmpty(s) Then
                    s = "Lỗi khi " & If(matphieu, "bỏ", "") & " đánh dấu mất phiếu: " & s
                Else
                    ' Reloads the service details only after a successful save; after a failure
                    ' the error is prefixed and shown at EndProc.
                    ReLoad(Datas.ChiTietDichVu) ' + Thuốc, Vật tư, Approve para theo lưới
                End If
            End If
        End If

        If Not IsNullOrEmpty(s) Then ErrorMessage(s)
    End Sub

    ''' <summary>
    ''' Recalculates the patient's charges, and is refused once the patient status shows payment at
    ''' discharge.
    ''' </summary>
    Private Sub btnTinhLaiTien_Click(sender As Object, e As EventArgs) Handles btnTinhLaiTien.Click
        Dim s As String = ""
        SetCursor(Cursors.WaitCursor)
        If ReLoad(Datas.TrangThaiBN) Then
            If StInfo.DaThanhToan Then
                s = "Bệnh nhân đã thanh toán ra viện, bạn không thể sử dụng chức năng này."
            Else
                ' With Ctrl held, spupdatelechct runs first, using the registration date as both
                ' the from and to bounds for this patient.
                If ModifierKeys = Keys.Control Then DB.StoredExec("spupdatelechct", s, "ngaydktu", SqlDbType.DateTime, StInfo.NgayDangKy, "ngaydkden", SqlDbType.DateTime, StInfo.NgayDangKy, "makcb", SqlDbType.NVarChar, MaKCB)
                ClsThanhToan.TinhTienBNdb(DB, MaKCB, TinhTienBNOptions.ReTinhTien, s)
                ' After a recalculation error the full ReLoad is skipped, but EndProc still
                ' rebuilds the interface and resets the cursor.
                If Not IsNullOrEmpty(s) Then GoTo EndProc

                ReLoad()
            End If
        End If

' Every path reaches this label, so the wait cursor set above is always cleared.
EndProc:
        InitInterface()
        SetCursor()
        If Not IsNullOrEmpty(s) Then ErrorMessage(s)
    End Sub

    Private Sub btnNguonTien_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNguonTien.Click
        ' The first argument is True whenever the sdQtKhongChiHoanUng setting is anything other
        ' than 1.
        KhoiTaoFrmNguonTien(sdQtKhongChiHoanUng <> 1, sender)
    End Sub

    Private Sub btnHoaDonDT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHoaDonDT.Click
        ' ThuVienPhi slips open the invoice form in UongThuoc mode with only the patient key.
        ' Other slip types use ChiPhi mode and also pass the slip key.
        If MaLoaiTc = MaLoaiTCs.ThuVienPhi Then
            SetCursor(Cursors.WaitCursor)
            With New frmXuatHoaDon
                .NoiSuDung = HDDTHelper.NoiSuDungs.NULL
                .NoiGoiCS = HDDTHelper.NoiGoiCSHDs.UongThuoc

                .MaKCBDef = MaKCB
                .StartPosition = FormStartPosition.CenterScreen
                ' The form opens without blocking and is owned by this form. The Shown handler
                ' clears the wait cursor, and the FormClosed handler reloads the slip status.
                AddHandler .Shown, AddressOf frmXuatHoaDon_Shown
                AddHandler .FormClosed, AddressOf frmXuatHoaDon_FormClosed
                .Show(Me)
            End With
        Else
            SetCursor(Cursors.WaitCursor)
            With New frmXuatHoaDon
                .NoiSuDung = HDDTHelper.NoiSuDungs.NULL
                .NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ChiPhi

                .MaKCBDef = MaKCB
                .MaThuChiDef = CStr(MaThuChi)
                .StartPosition = FormStartPosition.CenterScreen
                AddHandler .Shown, AddressOf frmXuatHoaDon_Shown
                AddHandler .FormClosed, AddressOf frmXuatHoaDon_FormClosed
                .Show(Me)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Placeholder handler that only reports that the function is not supported.
    ''' </summary>
    Private Sub btnNorrodorPay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNorrodorPay.Click
        ErrorMessage("Chức năng chưa được hỗ trợ!!")
    End Sub

    Private Sub btnTtKhongTMat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTtKhongTMat.Click
        ' Allowed only when a slip row is cached and its tienmat column is not True. A null
        ' tienmat counts as False here, so the action is permitted.
        If _rDortalorPhieu IsNot Nothing AndAlso CBool(IsDBNull(_rDortalorPhieu("tienmat"), False)) = False Then
            Dim rd As DialogResult = DialogResult.Cancel
            Dim ff As WBase = Nothing

            If MaLoaiTc = MaLoaiTCs.ThuVienPhi Then
                ff = New WChiHoKhongThienMat(MaKCB, SoPhieu)
            Else
                ff = New WThanhToanKhongThienMat(MaKCB, SoPhieu, MaLoaiTc = MaLoaiTCs.ChiPhi)
            End If

            ' ThuVienPhi slips use WChiHoKhongThienMat; other types use WThanhToanKhongThienMat,
            ' which is told whether the slip is ChiPhi.
            OpenNewFormWBase(ff, rd:=rd)
            ' Slip status is reloaded whatever the dialog returned in rd.
            ReLoad(Datas.TrangThaiPhieu)
        Else
            ErrorMessage("Phiếu này được thanh toán bằng hình thức thanh toán tiền mặt, bạn không thể dùng chức năng này.")
        End If
    End Sub

    Private Sub btnThuTheoGoi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThuTheoGoi.Click
        ' A second click on a visible popup toggles it between minimized and normal instead of
        ' opening another one.
        If _frmChonGoiDeThu Is Nothing Then _frmChonGoiDeThu = New frmChonGoiDeThu(MaKCB)
        If _frmChonGoiDeThu.Visible = False Then
            ' _flgIgnore is raised while the popup is positioned and put back only if it was False
            ' before, so an earlier True is kept.
            Dim b As Boolean = _flgIgnore
            If b = False Then _flgIgnore = True
            DoShowPopup(_frmChonGoiDeThu, sender, LrSystemCore.ShowPopupDirections.Down, 0, 0)
            If b = False Then _flgIgnore = b
            ' Keeps the popup's first bounds in _frmChonGoiDefRect.
            _frmChonGoiDefRect = _frmChonGoiDeThu.Bounds
        Else
            If _frmChonGoiDeThu.WindowState = FormWindowState.Minimized Then
                _frmChonGoiDeThu.WindowState = FormWindowState.Normal
            Else
                _frmChonGoiDeThu.WindowState = FormWindowState.Minimized
            End If
        End If
    End Sub

    Private Sub btnKySo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKySo.Click
        If Not CheckQuyen(LoaiQuyen.Tiepnhan, QuyenCs) Then Return

        Dim s As String = ""

        Dim flag As KySoPhieu = CType(Nothing, KySoPhieu)

        ' Mapping from slip type to signing template: ThuTamUng gives CpThuThuThuChiTamUng,
        ' ThuVienPhi gives CpThuThuThuChiKhuyenMai, and ChiPhi gives CpThuThuChiPhiKhac. Other
        ' types leave flag at the enum default.
        Select Case MaLoaiTc
            Case MaLoaiTCs.ThuTamUng
                flag = KySoPhieu.CpThuThuThuChiTamUng
            Case MaLoaiTCs.ThuVienPhi
                flag = KySoPhieu.CpThuThuThuChiKhuyenMai
            Case MaLoaiTCs.ChiPhi
                flag = KySoPhieu.CpThuThuChiPhiKhac
        End Select

        ' The template's settings row supplies the spky column used as the signing procedure;
        ' without a row the handler reports an error.
        Dim cr As DataRow = ModWKySo.KySoMauPhieuTL(flag)
        If cr Is Nothing Then
            s = "Không tìm thấy bản ghi thiết lập ký số."
            GoTo EndProc
        End If

        Dim sContent As String = ""
        ' Parameters are flat name, SQL type and value triples: patient key as NVarChar and slip
        ' key as Int.
        Dim oTuples() As Object = New Object() {"makcb", SqlDbType.NVarChar, MaKCB, "mathuchi", SqlDbType.Int, MaThuChi}
        If oTuples Is Nothing Then Return
        Dim KySoKey As New LrHelperCore.KySoKey(cr.Item("spky").ToString, oTuples)
        ' With Ctrl held, KySoAiLam is called and the slip status is not reloaded.
        If ModifierKeys = Keys.Control Then
            ModWKySo.KySoAiLam(flag, KySoKey, sContent)
        Else
            Dim sLoi As String = ""
            ' The slip status is reloaded only when KySoXML returns True.
            If ModWKySo.KySoXML(flag, MaKCB, KySoKey, sContent, True, sLoi) Then
                ReLoad(Datas.TrangThaiPhieu)
            End If
        End If

EndProc:
        If Not IsNullOrEmpty(s) Then ErrorMessage(s)
    End Sub

    ''' <summary>
    ''' Fingerprint signing uses the same slip-type to template mapping as btnKySo_Click.
    ''' </summary>
    Private Sub btnVanTay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVanTay.Click
        If CheckQuyen(LoaiQuyen.Tiepnhan, QuyenCs) = False Then Return

        Dim s As String = ""

        Dim flag As KySoPhieu = CType(Nothing, KySoPhieu)

        Select Case MaLoaiTc
            Case MaLoaiTCs.ThuTamUng
                flag = KySoPhieu.CpThuThuThuChiTamUng
            Case MaLoaiTCs.ThuVienPhi
                flag = KySoPhieu.CpThuThuThuChiKhuyenMai
            Case MaLoaiTCs.ChiPhi
                flag = KySoPhieu.CpThuThuChiPhiKhac
        End Select

        ' The processing ID joins both keys; for example, patient key BN01 and slip 15 give
        ' "BN01_15".
        Dim sIDXuLy As String = MaKCB & "_" & CStr(MaThuChi)
        ' The template flag is passed as the numeric text of the enum value, and the dialog is
        ' modal.
        Dim f As New frmVanTay(MaKCB, CStr(flag), sIDXuLy, TrangThaiVanTay.KySo)
        f.ShowDialog()
        ' Every result other than KySoSuccess shows the fingerprint error box.
        If f.KetQuaKy = ReKyVanTay.KySoSuccess Then
            MsgBox("Ký thành công!", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MsgBox("Vân tay không đúng!", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Disposed only after KetQuaKy has been read.
        f.Dispose()

        If Not IsNullOrEmpty(s) Then ErrorMessage(s)
    End Sub

    ''' <summary>
    ''' Changes the cashier on a loaded slip, and needs both the general right and
    ''' CpDoiNhanVienThuChi.
    ''' </summary>
    Private Sub btnDoiNhanVien_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDoiNhanVien.Click
        If MaThuChi = Integer.MinValue Then Return
        If CheckQuyen(LoaiQuyen.Tiepnhan, QuyenCs) = False OrElse CheckQuyen(LoaiQuyen.Tiepnhan, Quyens.CpDoiNhanVienThuChi) = False Then Return

        Dim s As String = ""
        ' The staff list is loaded before the mode check, so a load error stops the handler in any
        ' mode.
        Dim dt As DataTable = DB.StoredToDatatable("spgetdmnhanvientienich", s)
        If Not IsNullOrEmpty(s) Then
            s = "Lỗi khi nạp danh mục nhân viên: " & s
            GoTo EndProc
        End If

        ' In Add or Edit mode the slip status is refreshed first, and a slip locked by book
        ' closing or by shift is refused.
        If AccessFlag = AccessFlags.Add OrElse AccessFlag = AccessFlags.Edit Then
            ReLoad(Datas.TrangThaiPhieu)
            If DaKhoaPhieu OrElse DaKhoaCaPhieu Then
                s = "Phiếu đã được khóa sổ / khóa ca, bạn không thể đổi nhân viên."
                GoTo EndProc
            End If
        End If

        Dim f As New frmInputExTextComboBox
        f.Title = "Đổi nhân viên"
        f.Prompt = "Chọn nhân viên"
        f.ExTextComboBox.DataSource = dt
        f.ExTextComboBox.ValueMember = "manv"
        f.ExTextComboBox.DisplayMember = "tennv"
        f.ExTextComboBox.CodeMember = "manv"
        ' Preselects the slip's cashier, falling back to the current user ID iNguoiDungID_ when
        ' manv is null.
        f.ExTextComboBox.SelectedValue = IsDBNull(_rDortalorPhieu("manv"), iNguoiDungID_)
        ' For this facility code the list is narrowed to the current user alone.
        If sMaCoSoKCB = "27006" Then
            f.ExTextComboBox.RowFilter = "manv = " & CStr(iNguoiDungID_)
        End If

        ' Cancelling jumps to EndProc, where the dialog is still disposed.
        If f.ShowDialog(Me) <> DialogResult.OK Then GoTo EndProc

        ' The old name and ID are captured before the cached row is overwritten, so the audit text
        ' can show both.
        Dim sTenNvCu As String = _rDortalorPhieu("tennv").ToString
        Dim oMaNvCu As Object = _rDortalorPhieu("manv")
        If AccessFlag = AccessFlags.Add OrElse AccessFlag = AccessFlags.Edit Then
            ' Only Add and Edit modes write to the database, through a fresh thuchi row keyed by
            ' mathuchi.
            Dim dt2 As DataTable = DB.LayBangTheoTen("thuchi", s, "mathuchi = " & CStr(MaThuChi))
            If Not IsNullOrEmpty(s) Then
                s = "Lỗi khi nạp dữ liệu thu chi: " & s
                GoTo EndProc
            End If

            If dt2.Rows.Count = 0 Then
                s = "Phiếu thu chi không tồn tại hoặc đã bị xóa: " & s
                GoTo EndProc
            End If

            dt2.Rows(0).Item("manv") = f.ExTextComboBox.SelectedRow("manv")
            DB.CNDatatable(dt2, "thuchi", s)

            ' Logged on success and on failure; only a failure adds the error text.
            Dim s2 As String = "{" & MaKCB & "} đổi nhân viên thu chi từ " & sTenNvCu & " (" & oMaNvCu & ") thành " & f.ExTextComboBox.SelectedRow("tennv").ToString & " (" & f.ExTextComboBox.SelectedRow("manv").ToString & ")" & If(IsNullOrEmpty(s), "", " thất bại. Lỗi: " & s)
            ModQuavoVia.LuuVetNguoiDungDb(DB, DuLieuLV.Tiepnhan, s2, KeyLuuVet)
            If Not IsNullOrEmpty(s) Then
                s = "Lỗi khi đổi nhân viên: " & s
                GoTo EndProc
            End If

            MessageBox.Show("Đổi nhân viên thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' The in-memory stub takes the new cashier; outside Add or Edit nothing is saved.
        _rDortalorPhieu("manv") = f.ExTextComboBox.SelectedRow("manv")
        _rDortalorPhieu("tennv") = f.ExTextComboBox.SelectedRow("tennv")

EndProc:
        ' f is always assigned once execution reaches this point; the check guards the shared
        ' EndProc path.
        If f IsNot Nothing Then f.Dispose()
        If Not IsNullOrEmpty(s) Then ErrorMessage(s)
    End Sub


    ''' <summary>
    ''' Ignored in view mode.
    ''' </summary>
    Private Sub txtPhieuTamThu_ExButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtPhieuTamThu.ExButtonClick
        If IsViewMode Then Return

        Dim s As String = ""

        ' Lists this patient's slips whose maloaitc is 3, for multi-selection.
        Dim dt As DataTable = DB.StoredToDatatable("spgetdsphieuthuchibn", s, "makcb", SqlDbType.NVarChar, MaKCB, "maloaitc", SqlDbType.Int, 3)
        If Not IsNullOrEmpty(s) Then
            s = "Lỗi khi nạp danh sách phiếu tạm thu: " & s
            GoTo EndProc
        End If

        ' Each row shows its number (sophieu), its date (ngay) and its amount (sotien), and its
        ' key mathuchi is the selected value.
        Dim f As New frmInputMultiSelect
        f.Title = "Chọn phiếu tạm thu"
        With f.MultiSelect
            .DropDownWidth = 450
            .ValueMember = "mathuchi"
            .CodeMember = "mathuchi"
            .DisplayMember = "sophieu"
            .DescriptionMember = "ngay"
            .DescriptionColumnWidth = 125
            .ColDescription.DefaultCellStyle.Format = "dd/MM/yyyy HH:mm"
            .ExtendedMember = "sotien"
            .ExtendedColumnWidth = 125
            .ColExtend.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            .ColExtend.DefaultCellStyle.Format = "N2"
            .DataSource = dt

            ' Pelrimex chosen earlier are reselected, joined as "12, 15". On first use, every advance
            ' receipt is preselected.
            If _dsMaThuChiTamThu IsNot Nothing AndAlso _dsMaThuChiTamThu.Count > 0 Then
                .SelectedString = StrJoin(_dsMaThuChiTamThu.Select(Function(x) CStr(x)).ToArray, ", ")
            Else
                .SelectAll()
            End If

            ' Only OK with at least one selected row changes anything; a cancel or an empty choice
            ' keeps the previous selection, text and amount.
            If f.ShowDialog(Me) = DialogResult.OK AndAlso .SelectedRows.Count > 0 Then
                Dim sSoPhieu As String = StrJoin(.SelectedRows.Select(Function(x) CStr(x.Item("sophieu"))).ToArray, ", ")
                ' The selected keys are stored so the next opening reselects them.
                _dsMaThuChiTamThu = .SelectedRows.Select(Function(x) CInt(x.Item("mathuchi"))).ToArray

                txtPhieuTamThu.Text = sSoPhieu
                ToolTip.SetToolTip(txtPhieuTamThu, txtPhieuTamThu.Text)

                ' The slip amount is the sum of the selected amounts; for example, 100.5 and 200
                ' give 300.5.
                Dim t As Decimal = .SelectedRows.Sum(Function(x) CDec(x.Item("sotien")))
                TienPhieu = t
                ' A non-negative iDinhDangTienThu is used as the decimal count. A negative one
                ' goes through Round first and is then formatted with zero decimals.
                If iDinhDangTienThu >= 0 Then
                    txtTienBangSo.Text = FormatNumber(t, iDinhDangTienThu, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                Else
                    txtTienBangSo.Text = FormatNumber(Round(t, iDinhDangTienThu), 0, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                End If
            End If
        End With

EndProc:
        If Not IsNullOrEmpty(s) Then ErrorMessage(s)
    End Sub
    ''' <summary>
    ''' Attached to every invoice form opened by btnHoaDonDT_Click.
    ''' </summary>
    Private Sub frmXuatHoaDon_Shown(sender As Object, e As EventArgs)
        ' btnHoaDonDT_Click set the wait cursor before opening the invoice form.
        SetCursor(Nothing)
    End Sub

    ''' <summary>
    ''' No reload happens when MaThuChi holds Integer.MinValue, which means no slip is loaded.
    ''' </summary>
    Private Sub frmXuatHoaDon_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' The invoice state of the slip may have changed.
        If MaThuChi <> Integer.MinValue Then ReLoad(Datas.TrangThaiPhieu)
    End Sub

End Class
