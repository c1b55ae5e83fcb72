' Cancels edits, shows or hides the treatment-stop fields, and copies the selected dgvChuyenPhong
' row into one record per day. The copy runs in this order. Opening the btnSaoChep popup sets a
' start time and a day count kept between 1 and 365. txtSCSoNgay_Validated then recomputes the end
' date. btnSCSaoChep_Click calls btnThem, fills the fields from the row and calls Luu once for
' each day. The shared bThem_ and bSua_ flags decide whether hidden fields are blanked, and Huy
' clears both.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmXepPhongGiuong
    Inherits System.Windows.Forms.Form

    Private Sub Huy()
        bThem_ = False
        bSua_ = False
        lblTrangThai.Dung()
        TrangThaiDieuKhien(True)
        Dim nRowIndex As Integer = 0
        Dim nColumnIndex As Integer = 0
        ' With no current cell, row 0 and column 0 are used. Calling dgvChuyenPhong_RowEnter again
        ' reloads the form from that row, which drops any unsaved input.
        If Not IsNothing(dgvChuyenPhong.CurrentCell) Then
            nRowIndex = dgvChuyenPhong.CurrentCell.RowIndex
            nColumnIndex = dgvChuyenPhong.CurrentCell.ColumnIndex
        End If
        dgvChuyenPhong_RowEnter(dgvChuyenPhong, New DataGridViewCellEventArgs(nColumnIndex, nRowIndex))
    End Sub

    Private Sub lblDungTuNgay_Click(sender As Object, e As EventArgs) Handles lblDungTuNgay.Click
        ' The label works as a second click target for the checkbox, but only while the checkbox
        ' can be edited.
        If chkDungDieuTri.ReadOnly Then Return
        chkDungDieuTri.Checked = Not chkDungDieuTri.Checked
    End Sub
    Private Sub chkDungDieuTri_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDungDieuTri.CheckedChanged
        ' A field is editable only when the checkbox is both editable and checked. Text is cleared
        ' only in add or edit mode, so a record that is only being viewed keeps its values.
        txtDungTuNgay.ReadOnly = chkDungDieuTri.ReadOnly OrElse Not chkDungDieuTri.Checked
        If txtDungTuNgay.ReadOnly AndAlso (bThem_ OrElse bSua_) Then txtDungTuNgay.Text = ""

        txtDungDenNgay.ReadOnly = chkDungDieuTri.ReadOnly OrElse Not chkDungDieuTri.Checked
        If txtDungDenNgay.ReadOnly AndAlso (bThem_ OrElse bSua_) Then txtDungDenNgay.Text = ""

        txtLyDoDung.ReadOnly = chkDungDieuTri.ReadOnly OrElse Not chkDungDieuTri.Checked
        If txtLyDoDung.ReadOnly AndAlso (bThem_ OrElse bSua_) Then txtLyDoDung.Text = ""


        If chkDungDieuTri.Checked Then
            lblDungTuNgay.LrHienDauNhac = True
            lblDungDenNgay.LrHienDauNhac = True

            ' Only the first dungdieutri row for the current maxep is used. If there is none, the
            ' stop start defaults to now.
            Dim oTb1 As DataTable = duLieuLamViec_.LayBangDL("Select tungay,denngay,lydo From dungdieutri Where maxep=" & oDr_("maxep").ToString, "", False)
            If Not IsNothing(oTb1) AndAlso oTb1.Rows.Count > 0 Then
                txtDungTuNgay.Value = CDate(oTb1.Rows(0)("tungay"))
                txtDungDenNgay.Value = ValDate(oTb1.Rows(0)("denngay"))
                txtLyDoDung.Text = oTb1.Rows(0)("lydo").ToString
            Else
                txtDungTuNgay.Value = Now
            End If

        Else
            lblDungTuNgay.LrHienDauNhac = False
            lblDungDenNgay.LrHienDauNhac = False

            txtDungTuNgay.Text = ""
            txtDungDenNgay.Text = ""
            txtLyDoDung.Text = ""
            ' The main end date is cleared only while the checkbox is editable.
            If Not chkDungDieuTri.ReadOnly Then txtDenNgay.Text = ""
        End If

    End Sub

    Private Sub txtDungTuNgay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDungTuNgay.ValueChanged
        ' Keeps the stay ending one minute before the stop begins. For example, a stop from 08:00
        ' sets the end to 07:59.
        If IsDate(txtDungTuNgay.Text) Then txtDenNgay.Value = txtDungTuNgay.Value.AddMinutes(-1)
    End Sub

    Private Sub btnSaoChep_PopupOpened(sender As System.Object, e As System.EventArgs) Handles btnSaoChep.PopupOpened
        txtSCSoNgay.Focus() : txtSCSoNgay.SelectAll()

        ' The copy starts one minute after the stop end when bDungDieuTri is set. Otherwise it
        ' starts one minute after the current end.
        If bDungDieuTri Then
            txtSCTuNgay.Value = txtDungDenNgay.Value.AddMinutes(1)
        Else
            txtSCTuNgay.Value = txtDenNgay.Value.AddMinutes(1)
        End If

        ' A non-numeric count becomes 1, and the count is then kept in the range 1 to 365.
        Dim nSoNgay As Integer = 1
        If IsNumeric(txtSCSoNgay.Text) Then nSoNgay = CInt(txtSCSoNgay.Text)
        If nSoNgay < 1 Then nSoNgay = 1
        If nSoNgay > 365 Then nSoNgay = 365

        txtSCTuNgay.ValueOld = txtSCTuNgay.Value
        ' The end falls on the start day plus n−1 days, at txtDenNgay's hour and minute. For
        ' example, a start on day 1 at 17:01 with n=3 and an end time of 17:00 gives day 3 at
        ' 17:00.
        txtSCDenNgay.Value = txtSCTuNgay.Value.AddDays(nSoNgay - 1).Date.AddHours(txtDenNgay.Value.Hour).AddMinutes(txtDenNgay.Value.Minute)
        txtSCDenNgay.ValueOld = txtSCDenNgay.Value
    End Sub

    Private Sub txtSCSoNgay_Validated(sender As Object, e As EventArgs) Handles txtSCSoNgay.Validated
        Dim nSoNgay As Integer = 1
        If IsNumeric(txtSCSoNgay.Text) Then nSoNgay = CInt(txtSCSoNgay.Text)
        If nSoNgay < 1 Then nSoNgay = 1
        If nSoNgay > 365 Then nSoNgay = 365
        ' This uses txtSCDenNgay's own time, not txtDenNgay's, so a time the user edited is kept.
        ' The clamped count is written back to the box.
        txtSCDenNgay.Value = txtSCTuNgay.Value.AddDays(nSoNgay - 1).Date.AddHours(txtSCDenNgay.Value.Hour).AddMinutes(txtSCDenNgay.Value.Minute)
        txtSCDenNgay.ValueOld = txtSCDenNgay.Value
        txtSCSoNgay.Text = nSoNgay.ToString
    End Sub

    Private Sub btnSCSaoChep_Click(sender As System.Object, e As System.EventArgs) Handles btnSCSaoChep.Click
        ' An enabled btnLuu is treated as unsaved changes, and the copy is refused.
        If btnLuu.Enabled Then MsgBox("Mời bạn lưu lại các thay đổi trước khi thực hiện sao chép.", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0) : Return
        If Not bDungDieuTri OrElse Not chkDungDieuTri.Checked Then MsgBox("Chỉ sao chép cho trường hợp xếp phòng giường có dừng điều trị.", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0) : Return

        Dim nSoNgay As Integer = 1
        If IsNumeric(txtSCSoNgay.Text) Then nSoNgay = CInt(txtSCSoNgay.Text)
        If nSoNgay < 1 Then nSoNgay = 1
        If nSoNgay > 365 Then nSoNgay = 365

        Dim oDrDut As DataRow = Nothing
        Dim oDrCur As DataRow = GetCurrentRow(dgvChuyenPhong, -1)

        If bDungDieuTri AndAlso Not IsNothing(oDrCur) Then 'Lấy thông tin dừng điều trị.
            Dim oTb As DataTable = duLieuLamViec_.LayBangDL("Select * From dungdieutri Where maxep=" & oDrCur("maxep").ToString, "", False)
            If Not IsNothing(oTb) AndAlso oTb.Rows.Count > 0 Then oDrDut = oTb.Rows(0)
        End If

        ' Each pass adds a new record. The lookup handlers are called right after each value is
        ' set, with room before bed, so the dependent fields are filled before the save.
        For iNgay As Integer = 0 To nSoNgay - 1
            btnThem.PerformClick()

            If Not IsNothing(oDrDut) Then chkDungDieuTri.Checked = True

            txtMaKk2.LrGiaTri(False) = oDrCur("makk").ToString : txtMaKk2_ValueChanged(txtMaKk2, New LrTextBoxValueChangedEventArgs(txtMaKk2.LrBanGhi, txtMaKk2.LrGiaTriPhu, "", False))
            txtMaDonEvrofen2.LrGiaTri(False) = oDrCur("madonnguyen").ToString : txtMaDonEvrofen2_ValueChanged(Nothing, New LrTextBoxValueChangedEventArgs(txtMaDonEvrofen2.LrBanGhi, txtMaDonEvrofen2.LrGiaTriPhu, "", False))
            txtMaPhong2.LrGiaTri(False) = oDrCur("maphong").ToString : txtMaPhong2_ValueChanged(Nothing, New LrTextBoxValueChangedEventArgs(txtMaPhong2.LrBanGhi, txtMaPhong2.LrGiaTriPhu, "", False))
            txtMaGiuong2.LrGiaTri(False) = oDrCur("magiuong").ToString : txtMaGiuong2_ValueChanged(txtMaGiuong2, New LrTextBoxValueChangedEventArgs(txtMaGiuong2.LrBanGhi, txtMaGiuong2.LrGiaTriPhu, "", False))

            ' Day iNgay starts iNgay days after the copy start and ends on that same date at
            ' txtSCDenNgay's time.
            txtTuNgay.Value = txtSCTuNgay.Value.AddDays(iNgay) : txtDenNgay.Value = txtSCTuNgay.Value.AddDays(iNgay).Date.AddHours(txtSCDenNgay.Value.Hour).AddMinutes(txtSCDenNgay.Value.Minute)

            txtMaNv.LrGiaTri(False) = oDrCur("manv").ToString
            txtLyDo.Text = oDrCur("lydo").ToString
            txtMaHh.LrGiaTri(False) = oDrCur("mahh").ToString

            chkPhuThu.Checked = ValBoolean(oDrCur("phuthu"))
            chkTheoGio.Checked = ValBoolean(oDrCur("theogio"))

            If Not IsNothing(oDrDut) Then
                ' Setting the stop start fires txtDungTuNgay_ValueChanged, which sets txtDenNgay
                ' back to one minute earlier. For example, an end of 17:00 gives a stop at 17:01,
                ' and the end returns to 17:00. The stop end is the source denngay moved forward
                ' iNgay+1 days.
                txtDungTuNgay.Value = txtDenNgay.Value.AddMinutes(1)
                txtDungDenNgay.Value = ValDate(oDrDut("denngay")).AddDays(iNgay + 1)
                txtLyDoDung.Text = oDrDut("lydo").ToString
            End If

            Luu(True, True)
        Next

        ' If the save button is still enabled after the loop, the form is taken out of add/edit
        ' mode and the list is reloaded.
        If btnLuu.Enabled Then
            bThem_ = False : bSua_ = False
            TrangThaiDieuKhien(True)
            LayXepPhongGiuong()
        End If
    End Sub

    Private Sub btnTraCuu_Click(sender As Object, e As EventArgs) Handles btnTraCuu.Click
        ' Opens the lookup form modally with the txtMaKCB value. Nothing is read back from it
        ' afterwards.
        Dim frm As New ui_TraCuuPhongGiuong(txtMaKCB.Text, True)
        frm.ShowDialog(Me)
    End Sub

End Class
