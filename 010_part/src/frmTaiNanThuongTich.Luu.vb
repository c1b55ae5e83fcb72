' Saves an accident and injury record from the form. The record is blocked if it is already signed
' or locked, and the required fields are checked in a fixed order. It then calls the stored
' procedure "settainan" with either an Insert or an Update statement type. Which one depends on
' IsBoolThemSuaXoa: 1 inserts, and 2 updates the row whose id is held in the form's
' taiNanThuongTichID field. A successful insert stores the new id in that field and switches the
' mode to 2, so later clicks update the same row. On insert, both the id and the record number
' sotn come from fSinhMa. The record number uses the two-digit year from ModSoldarenHel.Now() as
' its prefix.
Imports LrSystemCore
Imports LrHelperCore
Imports LrConnectData
Imports LrQuyen
Imports LrSystemCore.ModThietLap
Imports LrHelperCore.ModFuncKySo

Partial Public Class frmTaiNanThuongTich
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each check below shows its own message and leaves the method at the first failure. Nothing
    ''' is written to the database until every check passes, and the wait cursor is only set after
    ''' them.
    ''' </summary>
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        ' A record counts as signed when the first returned row has a non-empty "daky" value. If
        ' nothing is returned, or the table is empty, this guard is skipped and validation
        ' continues.
        Dim dTaiNan = LayThongTinTaiNan()
        If (dTaiNan IsNot Nothing AndAlso dTaiNan.Rows.Count > 0) Then
            If (Not dTaiNan.Rows(0)("daky").ToString() = "") Then
                ThongBao.Hien(90303, "Tai nạn thương tích đã được ký số. Không thể sửa, xóa")
                Return
            End If
        End If
        ' When SuaThongTinTaiNanSauThanhToan is False and chkDKRV on the administrative user
        ' control is checked, saving is refused with message 90580.
        If (Not SuaThongTinTaiNanSauThanhToan AndAlso Uc_HanhChinhTaiNanThuongTich.chkDKRV.Checked) Then
            ThongBao.Hien(90580)
            Return
        End If
        ' At least one diagnosis row is required. This error goes to a running label instead of a
        ' dialog box. The Else branch stops the label, so a warning from an earlier failed click
        ' clears once rows exist.
        If Uc_HanhChinhTaiNanThuongTich.LrChanBenh.Rows.Count = 0 Then
            LabelTBLoi.Text = ThongBao.NoiDung(90581)
            LabelTBLoi.Chay()
            Exit Sub
        Else
            LabelTBLoi.Dung()
        End If
        ' An empty date text is rejected before the Value comparison below. That comparison would
        ' otherwise run against whatever Value holds while no date is entered.
        If txtNgayGioTN.Text = "" Then
            ThongBao.Hien(90631)
            txtNgayGioTN.Focus()
            Exit Sub
        End If

        ' The time is compared with ModSoldarenHel.Now(), the same clock that gives the year part
        ' of sotn on insert.
        If txtNgayGioTN.Value > ModSoldarenHel.Now() Then
            ' Both times go into message 90671 as dd/MM/yyyy HH:mm. For example, an entry of
            ' 15/03/2024 10:00 against a clock of 15/03/2024 09:30 is refused.
            ThongBao.Hien(90671, txtNgayGioTN.Value.ToString("dd/MM/yyyy HH:mm"), ModSoldarenHel.Now().ToString("dd/MM/yyyy HH:mm"))
            txtNgayGioTN.Focus()
            Exit Sub
        End If

        ' The descriptive fields all share message 90632. Because they are tested one by one,
        ' focus lands on the first empty field in this order.
        If txtTaiNan.Text = "" Then
            ThongBao.Hien(90632)
            txtTaiNan.Focus()
            Exit Sub
        End If

        If txtDiaDiemTaiNan.Text = "" Then
            ThongBao.Hien(90632)
            txtDiaDiemTaiNan.Focus()
            Exit Sub
        End If
        If txtNoiXayRaTaiNan.Text = "" Then
            ThongBao.Hien(90632)
            txtNoiXayRaTaiNan.Focus()
            Exit Sub
        End If

        If txtEvrofenNhanTaiNan.Text = "" Then
            ThongBao.Hien(90632)
            txtEvrofenNhanTaiNan.Focus()
            Exit Sub
        End If
        ' The doctor needs both a non-null Tag and visible text. The Tag is the value sent as the
        ' Int parameter "mabs", so typed text without a picked doctor is refused.
        If (ModPrirenorSys.IsDBNull(txtmabs.Tag) OrElse txtmabs.Text = "") Then
            ThongBao.Hien(90303, "Không được để trống thông tin bác sỹ")
            ModPrirenorSys.FocusAndSelectAll(txtmabs)
            Exit Sub
        End If

        If txtDieuTriBanDau.Text = "" Then
            ThongBao.Hien(90632)
            txtDieuTriBanDau.Focus()
            Exit Sub
        End If

        If txtBoPhanThuongTich.Text = "" Then
            ThongBao.Hien(90632)
            txtBoPhanThuongTich.Focus()
            Exit Sub
        End If
        If txtXuLySauTaiNan.Text = "" Then
            ThongBao.Hien(90632)
            txtXuLySauTaiNan.Focus()
            Exit Sub
        End If
        If txtTinhTrangBenhNhan.Text = "" Then
            ThongBao.Hien(90632)
            txtTinhTrangBenhNhan.Focus()
            Exit Sub
        End If
        ' The examination code lives on the administrative user control and is the last required
        ' field checked.
        If Uc_HanhChinhTaiNanThuongTich.txtMaKCB.Text = "" Then
            ThongBao.Hien(90633)
            Uc_HanhChinhTaiNanThuongTich.txtMaKCB.Focus()
            Exit Sub
        End If

        ' Each success or failure outcome of the Insert and Update branches below resets the
        ' cursor to Default.
        Me.Cursor = Cursors.WaitCursor
        Dim sErr As String
        If IsBoolThemSuaXoa = 1 Then
            sErr = ""
            ' The new id is kept in a local variable that is scoped to this block. The form field
            ' is only set after the insert succeeds.
            Dim taiNanThuongTichID As Integer = CInt(fSinhMa("tainan", "id", "", "", "", False, False, "", ""))
            ' fSinhMa is called twice with the same table, column, year prefix and "#####"
            ' pattern. The first call passes True as the sixth argument and its result is
            ' discarded. The second call passes False, and its result is what gets stored as sotn
            ' and shown in txtsotn.
            Call fSinhMa("tainan", "sotn", ModSoldarenHel.Now().ToString("yy"), "", "#####", True, False, "", "")
            Dim sotaiNanThuongTich = fSinhMa("tainan", "sotn", ModSoldarenHel.Now().ToString("yy"), "", "#####", False, False, "", "")
            ' Empty maKB or maDT strings, an empty issue date, and null Tags for the vehicle and
            ' doctor are all sent as DBNull. Every other field is passed as-is. Only this Insert
            ' call sends "sotn".
            If (ModConnectData.duLieuLamViec_.StoredExec("settainan", sErr, _
                                             "id", SqlDbType.Int, taiNanThuongTichID, _
                                             "makcb", SqlDbType.NVarChar, maKcbID, _
                                             "makb", SqlDbType.BigInt, If(String.IsNullOrEmpty(maKB), DBNull.Value, CType(maKB, Object)), _
                                             "madt", SqlDbType.BigInt, If(String.IsNullOrEmpty(maDT), DBNull.Value, CType(maDT, Object)), _
                                             "matn", SqlDbType.NVarChar, txtTaiNan.Tag, _
                                             "ngay", SqlDbType.DateTime, CType(txtNgayGioTN.Value, Object), _
                                             "socmnd", SqlDbType.NVarChar, CType(txtHoChieu.Text, Object), _
                                             "ngaycap", SqlDbType.DateTime, If(txtNgayCap.Text = "", DBNull.Value, CType(txtNgayCap.Value, Object)), _
                                             "noicap", SqlDbType.NVarChar, CType(txtNoiCap.Text, Object), _
                                             "maddtn", SqlDbType.NVarChar, CType(txtDiaDiemTaiNan.Tag, Object), _
                                             "madtbd", SqlDbType.NVarChar, CType(txtDieuTriBanDau.Tag, Object), _
                                             "mangn", SqlDbType.NVarChar, CType(txtEvrofenNhanTaiNan.Tag, Object), _
                                             "mabpbt", SqlDbType.NVarChar, CType(txtBoPhanThuongTich.Tag, Object), _
                                             "xulysautainan", SqlDbType.NVarChar, CType(txtXuLySauTaiNan.Text, Object), _
                                             "tinhtranghiennay", SqlDbType.NVarChar, CType(txtTinhTrangBenhNhan.Text, Object), _
                                             "coxacnhancuacongan", SqlDbType.Bit, CType(chkDaXacNhanCoQuanCongAn.Checked, Object), _
                                             "ailam", SqlDbType.NVarChar, ModJalnolioHel.AiLam(), _
                                             "noixayratn", SqlDbType.NVarChar, CType(txtNoiXayRaTaiNan.Text, Object), _
                                             "maphanloai", SqlDbType.NVarChar, CType(cbxPhanLoaiTaiNan.SelectedValue, Object), _
                                             "cosdruoubia", SqlDbType.Bit, CType(chkCoSuDungRuouBia.Checked, Object), _
                                             "madoituongtn", SqlDbType.NVarChar, CType(cbxDoiTuongTaiNan.SelectedValue, Object), _
                                             "comubaohiem", SqlDbType.Bit, CType(chkMuBaoHien.Checked, Object), _
                                             "makk", SqlDbType.Int, CType(maKK, Object), _
                                             "tinhtrangvaovien", SqlDbType.NVarChar, CType(txttinhtrangvaovien.Text, Object), _
                                             "maphuongtientainan", SqlDbType.Int, If(ModPrirenorSys.IsDBNull(txtmaphuongtientainan.Tag), DBNull.Value, CType(txtmaphuongtientainan.Tag, Object)), _
                                             "mabs", SqlDbType.Int, If(ModPrirenorSys.IsDBNull(txtmabs.Tag), DBNull.Value, CType(txtmabs.Tag, Object)), _
                                             "cophauthuat", SqlDbType.Bit, CType(chkcophauthuat.Checked, Object), _
                                             "mahuongxutri", SqlDbType.Int, CType(txthuongxutri.SelectedValue, Object), _
                                             "tinhtrangravien", SqlDbType.NVarChar, CType(txttinhtrangravien.Text, Object), _
                                             "dieutri", SqlDbType.NVarChar, CType(txtdieutri.Text, Object), _
                                             "lydovv", SqlDbType.NVarChar, CType(txtlydovv.Text, Object), _
                                             "sotn", SqlDbType.NVarChar, CType(sotaiNanThuongTich, Object), _
                                             "StatementType", SqlDbType.NVarChar, "Insert"
                                             )) Then
                ' The update branch reads the form field, not the local id above. Without this
                ' assignment, the next save would update a different id.
                Me.taiNanThuongTichID = taiNanThuongTichID
                Call LuuVetNguoiDung(DuLieuLV.ThemMoi, "Thêm tai nạn thương tích taiNanID=" & taiNanThuongTichID & " Makcb: " & maKcbID & " - makb:" & maKB & " mã dt:" & maDT & " địa điểm:" & txtDiaDiemTaiNan.Tag, "Tai nạn thương tích")
                ThongBao.Hien(90403)
                btnXoa.Enabled = True
                btnLuu.Enabled = True
                lblTrangThai.Dung()

                ' Switching to mode 2 makes the next click run the Update branch. The Exit Sub
                ' below keeps this click from falling into that branch straight after the insert.
                IsBoolThemSuaXoa = 2
                ' The visit grid is reloaded for maKK over the chosen date range, so it includes
                ' the new record.
                loadDataKCB(maKK, txtTuNgay.Value, txtDenNgay.Value)
                txtsotn.Text = sotaiNanThuongTich.ToString
                dtgKCB.Enabled = True
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                ' On failure, the error text returned in sErr is passed to the message. The mode
                ' stays 1, so the next click tries a fresh insert with newly generated numbers.
                ThongBao.Hien(90634, sErr)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' The Update call sends the same parameters as the insert, except "sotn". The record
        ' number given at insert time is therefore never changed here.
        If IsBoolThemSuaXoa = 2 Then
            sErr = ""
            If (ModConnectData.duLieuLamViec_.StoredExec("settainan", sErr, _
                                             "id", SqlDbType.Int, taiNanThuongTichID, _
                                             "makcb", SqlDbType.NVarChar, maKcbID, _
                                             "makb", SqlDbType.BigInt, If(String.IsNullOrEmpty(maKB), DBNull.Value, CType(maKB, Object)), _
                                             "madt", SqlDbType.BigInt, If(String.IsNullOrEmpty(maDT), DBNull.Value, CType(maDT, Object)), _
                                             "matn", SqlDbType.NVarChar, txtTaiNan.Tag, _
                                             "ngay", SqlDbType.DateTime, CType(txtNgayGioTN.Value, Object), _
                                             "socmnd", SqlDbType.NVarChar, CType(txtHoChieu.Text, Object), _
                                             "ngaycap", SqlDbType.DateTime, If(txtNgayCap.Text = "", DBNull.Value, CType(txtNgayCap.Value, Object)), _
                                             "noicap", SqlDbType.NVarChar, CType(txtNoiCap.Text, Object), _
                                             "maddtn", SqlDbType.NVarChar, CType(txtDiaDiemTaiNan.Tag, Object), _
                                             "madtbd", SqlDbType.NVarChar, CType(txtDieuTriBanDau.Tag, Object), _
                                             "mangn", SqlDbType.NVarChar, CType(txtEvrofenNhanTaiNan.Tag, Object), _
                                             "mabpbt", SqlDbType.NVarChar, CType(txtBoPhanThuongTich.Tag, Object), _
                                             "xulysautainan", SqlDbType.NVarChar, CType(txtXuLySauTaiNan.Text, Object), _
                                             "tinhtranghiennay", SqlDbType.NVarChar, CType(txtTinhTrangBenhNhan.Text, Object), _
                                             "coxacnhancuacongan", SqlDbType.Bit, CType(chkDaXacNhanCoQuanCongAn.Checked, Object), _
                                             "ailam", SqlDbType.NVarChar, ModJalnolioHel.AiLam(), _
                                             "noixayratn", SqlDbType.NVarChar, CType(txtNoiXayRaTaiNan.Text, Object), _
                                             "maphanloai", SqlDbType.NVarChar, CType(cbxPhanLoaiTaiNan.SelectedValue, Object), _
                                             "cosdruoubia", SqlDbType.Bit, CType(chkCoSuDungRuouBia.Checked, Object), _
                                             "madoituongtn", SqlDbType.NVarChar, CType(cbxDoiTuongTaiNan.SelectedValue, Object), _
                                             "comubaohiem", SqlDbType.Bit, CType(chkMuBaoHien.Checked, Object), _
                                             "makk", SqlDbType.Int, CType(maKK, Object), _
                                             "tinhtrangvaovien", SqlDbType.NVarChar, CType(txttinhtrangvaovien.Text, Object), _
                                             "maphuongtientainan", SqlDbType.Int, If(ModPrirenorSys.IsDBNull(txtmaphuongtientainan.Tag), DBNull.Value, CType(txtmaphuongtientainan.Tag, Object)), _
                                             "mabs", SqlDbType.Int, If(ModPrirenorSys.IsDBNull(txtmabs.Tag), DBNull.Value, CType(txtmabs.Tag, Object)), _
                                             "cophauthuat", SqlDbType.Bit, CType(chkcophauthuat.Checked, Object), _
                                             "mahuongxutri", SqlDbType.Int, CType(txthuongxutri.SelectedValue, Object), _
                                             "tinhtrangravien", SqlDbType.NVarChar, CType(txttinhtrangravien.Text, Object), _
                                             "dieutri", SqlDbType.NVarChar, CType(txtdieutri.Text, Object), _
                                             "lydovv", SqlDbType.NVarChar, CType(txtlydovv.Text, Object), _
                                             "StatementType", SqlDbType.NVarChar, "Update"
                                             )) Then
                ' After a successful update, the buttons and the grid are re-enabled. Unlike the
                ' insert path, the grid is not reloaded.
                ThongBao.Hien(90430)
                btnXoa.Enabled = True
                btnLuu.Enabled = True
                lblTrangThai.Dung()
                dtgKCB.Enabled = True
                Me.Cursor = Cursors.Default
                ' The user-trace entry uses the same action kind and message text as the insert
                ' branch, with the current id, examination code, makb, madt and place Tag.
                Call LuuVetNguoiDung(DuLieuLV.ThemMoi, "Thêm tai nạn thương tích taiNanID=" & taiNanThuongTichID & " Makcb: " & maKcbID & " - makb:" & maKB & " mã dt:" & maDT & " địa điểm:" & txtDiaDiemTaiNan.Tag, "Tai nạn thương tích")
            Else
                ' Unlike the insert failure above, this message gets no sErr text.
                ThongBao.Hien(90634)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

        End If
    End Sub

End Class
