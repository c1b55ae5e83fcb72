' Shows one bed-assignment DataRow on the form, or clears the form when the row is Nothing, and
' picks a button pattern through NutBam. Loading a row sets the fields and the shared oDr_,
' iMaDieuTri_, bSytaNix_ and iMaSytaNix_. It then looks up the row's stop-treatment record when
' bDungDieuTri is set.
Imports LrSystemCore
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModHieuSys
Imports LrComponents.ModLrComponent
Imports LrSystem30.ModBHYT

Partial Public Class frmXepPhongGiuong
    Inherits System.Windows.Forms.Form

    Private Sub HienThongTin(ByVal oDr As DataRow)
        oDr_ = oDr
        ' Nothing clears every field; the old khoa, phong and giuong lookups lose their values.
        If oDr_ Is Nothing Then
            oDr_ = Nothing

            iMaSytaNix_ = 0
            txtMaKk1.set_LrGiaTri()
            txtMaDonEvrofen1.set_LrGiaTri()
            txtMaPhong1.set_LrGiaTri()
            txtMaGiuong1.set_LrGiaTri()

            txtMaKk2.set_LrGiaTri()
            ' The new-side lookups get the always-false condition "1 = 2", so no choices are
            ' offered until a row is loaded.
            txtMaDonEvrofen2.LrDieuKienLoc = "1 = 2"
            txtMaDonEvrofen2.set_LrGiaTri()
            txtMaPhong2.LrDieuKienLoc = "1 = 2"
            txtMaPhong2.set_LrGiaTri()
            txtMaGiuong2.LrDieuKienLoc = "1 = 2"
            txtMaGiuong2.set_LrGiaTri()

            txtTuNgay.Text = ""
            txtDenNgay.Text = ""
            txtMaNv.set_LrGiaTri()

            txtLyDo.Text = ""
            txtMaHh.set_LrGiaTri()
            chkPhuThu.Checked = False
            chkTheoGio.Checked = False
            lblAiLam.Tag = ""
            ' bSytaNix_ is not reset here, so the button pattern follows the last row shown.
            If bSytaNix_ Then
                NutBam("1112223")
            Else
                NutBam("1222223")
            End If
        Else
            iMaDieuTri_ = oDr_("madieutri")

            ' bSytaNix_ is set only when masytanix is nonzero, and the cleared branch later reads
            ' it.
            bSytaNix_ = oDr_("masytanix") <> 0
            iMaSytaNix_ = oDr_("masytanix")

            txtMaKk1.set_LrGiaTri(, oDr_("makk1").ToString)           'Khoa cũ
            txtMaDonEvrofen1.set_LrGiaTri(, oDr_("madonnguyen1").ToString)
            txtMaPhong1.set_LrGiaTri(, oDr_("maphong1").ToString)     'Phòng cũ
            txtMaGiuong1.set_LrGiaTri(, oDr_("magiuong1").ToString)   'Giường cũ

            txtMaKk2.set_LrGiaTri(, oDr_("makk").ToString)           'Khoa mới
            ' Each new-side ValueChanged handler is called by hand right after its value is set.
            ' The order is khoa, don, phong, giuong, so each handler runs with the value just
            ' loaded before the next level is filled.
            txtMaKk2_ValueChanged(txtMaKk2, New LrSystemCore.LrTextBoxValueChangedEventArgs(txtMaKk2.LrBanGhi, txtMaKk2.LrGiaTriPhu, "", False))
            txtMaDonEvrofen2.set_LrGiaTri(, oDr_("madonnguyen").ToString)
            txtMaDonEvrofen2_ValueChanged(txtMaDonEvrofen2, New LrSystemCore.LrTextBoxValueChangedEventArgs(txtMaDonEvrofen2.LrBanGhi, txtMaDonEvrofen2.LrGiaTriPhu, "", False))
            txtMaPhong2.set_LrGiaTri(, oDr_("maphong").ToString)     'Phòng
            txtMaPhong2_ValueChanged(txtMaPhong2, New LrSystemCore.LrTextBoxValueChangedEventArgs(txtMaPhong2.LrBanGhi, txtMaPhong2.LrGiaTriPhu, "", False))
            txtMaGiuong2.set_LrGiaTri(, oDr_("magiuong").ToString)   'Giường
            txtMaGiuong2_ValueChanged(txtMaGiuong2, New LrSystemCore.LrTextBoxValueChangedEventArgs(txtMaGiuong2.LrBanGhi, txtMaGiuong2.LrGiaTriPhu, "", False))
            txtTuNgay.Value = oDr_("tungay")
            txtDenNgay.Value = ValDate(oDr_("denngay"))
            txtMaNv.set_LrGiaTri(, oDr_("manv").ToString)

            txtLyDo.Text = oDr_("lydo").ToString
            lblAiLam.Tag = oDr_("ailam").ToString
            txtMaHh.set_LrGiaTri(, oDr_("mahh").ToString)
            chkPhuThu.Checked = ValBoolean(oDr_("phuthu"))
            chkTheoGio.Checked = ValBoolean(oDr_("theogio"))

            ' Example: cboBenhNhan at index 1 and cboKhoaXepGiuong at index 2. If oDtDN_ has a row
            ' with that khoa's madieutri and cboDonEvrofenXepGiuong is at index 0, the result is
            ' "1221213"; otherwise it is "1211213".
            If cboBenhNhan.SelectedIndex <> 0 AndAlso cboKhoaXepGiuong.SelectedIndex > 0 Then
                If (Not oDtDN_ Is Nothing AndAlso oDtDN_.Select("madieutri = " & cboKhoaXepGiuong.SelectedValue).Length > 0) AndAlso cboDonEvrofenXepGiuong.SelectedIndex = 0 Then
                    NutBam("1221213")
                Else
                    NutBam("1211213")
                End If
            ElseIf cboBenhNhan.SelectedIndex = 2 Then
                NutBam("1111213")
            Else
                NutBam("1211213")
            End If
        End If
        'Dừng điều trị
        chkDungDieuTri.Checked = False
        txtDungTuNgay.Text = ""
        txtDungDenNgay.Text = ""
        txtLyDoDung.Text = ""

        If bDungDieuTri AndAlso Not IsNothing(oDr_) Then
            ' Val turns a missing or non-numeric maxep into 0, and only the first row returned is
            ' shown.
            Dim oDt = duLieuLamViec_.LayBangDL("Select tungay,denngay,lydo From dungdieutri Where maxep=" & Val(oDr_("maxep").ToString), "", False)
            If Not IsNothing(oDt) AndAlso oDt.Rows.Count > 0 Then
                chkDungDieuTri.Checked = True
                txtDungTuNgay.Value = oDt.Rows(0)("tungay")
                txtDungDenNgay.Value = ValDate(oDt.Rows(0)("denngay"))
                txtLyDoDung.Text = oDt.Rows(0)("lydo").ToString
            End If
        End If
    End Sub
End Class
