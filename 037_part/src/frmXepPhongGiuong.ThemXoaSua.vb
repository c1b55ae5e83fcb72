' Handles adding, editing, deleting and cancelling room and bed assignments for the current
' treatment record, and locks controls and lays out buttons to match the mode. Add and bed-booking
' fill the edit fields, copy them into a fresh row held in oDr_, and switch the form to edit mode.
' Edit only switches modes, save goes to Luu, and delete calls a stored procedure and then reloads
' through LayXepPhongGiuong. Shared state is oDr_ (current row), oDtPG_ (loaded assignments), the
' bThem_/bSua_ mode flags and bDangNap_, which is true while data sources are being bound.
Imports System
Imports System.Data
Imports System.Data.SqlDbType
Imports System.Windows.Forms
Imports System.Text.RegularExpressions

Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmXepPhongGiuong
    Inherits System.Windows.Forms.Form

#Region " Khai bao bien, hang so "

#End Region


#Region " Them, xoa, sua "
    ''' <summary>
    ''' Both buttons land here. btnDatGiuong always creates a new relative code and clears the
    ''' "from" location fields. btnThem does the same only when there is no current row; otherwise
    ''' it fills the "from" fields from oDr_, the row the patient is moving out of.
    ''' </summary>
    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThem.Click, btnDatGiuong.Click
        ' A treatment department with a nonempty madieutri is required, and the patient filter
        ' must not be 0, which shows all rows.
        If cboKhoaXepGiuong.SelectedItem Is Nothing OrElse cboKhoaXepGiuong.SelectedItem("madieutri").ToString = "" Then Exit Sub
        If cboBenhNhan.SelectedItem Is Nothing OrElse cboBenhNhan.SelectedItem("ma") = 0 Then Exit Sub

        ' ma 2 is the relatives view, matching the filter in LayXepPhongGiuong; bSytaNix_ then
        ' selects the "sytanix" code table and procedure variants.
        bSytaNix_ = (cboBenhNhan.SelectedItem("ma") = 2)
        ' For the patient view an empty grid stops with message 52130, while a relative can be
        ' added to an empty grid.
        If Not bSytaNix_ AndAlso dgvChuyenPhong.Rows.Count = 0 Then
            ThongBao.Hien(52130)
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        'kiểm tra phân quyền
        If Not CheckQuyen(LoaiQuyen.HeTongKham, "XepPhongGiuong", ChucNang.ThemMoi,,, txtMaKk2.Tag.ToString, , True) Then Cursor = Cursors.Default : Exit Sub
        ' A nonzero result from TrangThai means the treatment record cannot be changed now, so the
        ' add is abandoned.
        If TrangThai(sMaKcb_, , , bThongBao_) <> 0 Then Cursor = Cursors.Default : Exit Sub
        'xác định giá trị ban đầu
        If sender Is btnDatGiuong OrElse oDr_ Is Nothing Then
            iMaSytaNix_ = fSinhMa("xepphonggiuongsytanix", "masytanix")
            txtMaKk1.LrGiaTri(False) = ""
            txtMaPhong1.LrGiaTri(False) = ""
            txtMaGiuong1.LrGiaTri(False) = ""
        Else
            txtMaKk1.LrGiaTri(False) = oDr_("makk").ToString
            txtMaPhong1.LrGiaTri(False) = oDr_("maphong").ToString
            txtMaGiuong1.LrGiaTri(False) = oDr_("magiuong").ToString
        End If
        'mặc định vào khoa của người dùng, trong nhiêu khoa, chọn khoa đầu tiên
        txtMaKk2.LrGiaTri(False) = sMaKk_
        ' Each value is set and then its ValueChanged handler is called directly, in department,
        ' unit, room, bed order, so every dependent field refreshes from the defaults.
        txtMaKk2_ValueChanged(txtMaKk2, New LrTextBoxValueChangedEventArgs(txtMaKk2.LrBanGhi, txtMaKk2.LrGiaTriPhu))
        txtMaDonEvrofen2.LrGiaTri(False) = iMaDonEvrofen_
        txtMaDonEvrofen2_ValueChanged(txtMaDonEvrofen2, New LrTextBoxValueChangedEventArgs(txtMaDonEvrofen2.LrBanGhi, txtMaDonEvrofen2.LrGiaTriPhu))
        txtMaPhong2.LrGiaTri(False) = sMaPhong_
        txtMaPhong2_ValueChanged(txtMaPhong2, New LrTextBoxValueChangedEventArgs(txtMaPhong2.LrBanGhi, txtMaPhong2.LrGiaTriPhu))
        txtMaGiuong2.LrGiaTri(False) = sMaGiuong_
        txtMaGiuong2_ValueChanged(txtMaGiuong2, New LrTextBoxValueChangedEventArgs(txtMaGiuong2.LrBanGhi, txtMaGiuong2.LrGiaTriPhu))

        txtMaNv.LrGiaTri(False) = ""
        txtTuNgay.Value = Now
        txtDenNgay.Text = ""
        txtLyDo.Text = ""
        chkTheoGio.Checked = False
        'Dòng dữ liệu mới cho hàng nguyên xếp
        oDr_ = oDtPG_.Clone.NewRow
        ' When btnThem runs with an existing current row, masytanix reuses the iMaSytaNix_ value
        ' left from earlier instead of a newly generated one.
        oDr_("maxep") = fSinhMa("xepphonggiuong" & If(bSytaNix_, "sytanix", ""), "maxep")
        oDr_("masytanix") = iMaSytaNix_

        'Trạng thái đang sửa
        DangSua()

        ' AcceptChanges right after the add marks the row Unchanged, so a later DangSua returns
        ' True only if a control value actually differs.
        oDr_.Table.Rows.Add(oDr_)
        oDr_.AcceptChanges()

        lblTrangThai.Text = _THEM_
        lblTrangThai.Chay()
        ' Each digit positions one button, as described in NutBam.
        NutBam("1222124")
        bThem_ = True
        bSua_ = False
        ' False unlocks the editing fields and locks the patient and department selectors.
        Call TrangThaiDieuKhien(False)
        ActiveControl = txtMaKk2
        txtMaKk2.SelectAll()

        Cursor = Cursors.Default
    End Sub

    Private Sub btnSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSua.Click
        ' Editing needs a current bound grid row, which is oDr_.
        If dgvChuyenPhong.Rows.Count = 0 OrElse dgvChuyenPhong.CurrentRow Is Nothing OrElse dgvChuyenPhong.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Cursor = Cursors.WaitCursor
        'kiểm tra phân quyền
        If Not CheckQuyen(LoaiQuyen.HeTongKham, "XepPhongGiuong", ChucNang.Sua,,, txtMaKk2.Tag.ToString, , True) Then Cursor = Cursors.Default : Exit Sub
        If TrangThai(sMaKcb_, , , True) <> 0 Then Cursor = Cursors.Default : Exit Sub

        lblTrangThai.Text = _SUA_
        lblTrangThai.Chay()
        NutBam("1222124")
        bThem_ = False
        bSua_ = True
        Call TrangThaiDieuKhien(False)
        ActiveControl = txtMaKk2
        txtMaKk2.SelectAll()

        Cursor = Cursors.Default
    End Sub

    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        Call Luu(True, False)
    End Sub

    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        If dgvChuyenPhong.Rows.Count = 0 OrElse dgvChuyenPhong.CurrentRow Is Nothing OrElse dgvChuyenPhong.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        ' A row linked to admission (tiepnhan) can be deleted only when madieutridn is null and
        ' the department has at least one unit in dmdonnguyen. If madieutridn is set, message
        ' 52132 blocks the delete.
        If CBool(oDr_("tiepnhan")) Then
            If Not (IsDBNull(oDr_("madieutridn")) AndAlso _
                duLieuLamViec_.LayBangDL("Select Top 1 1 From dmdonnguyen Where makk=" & CLng(Val(oDr_("makk").ToString))).Rows.Count > 0) Then
                ThongBao.Hien(52132) : Exit Sub
            End If
        End If

        Cursor = Cursors.WaitCursor
        'kiểm tra phân quyền
        If Not CheckQuyen(LoaiQuyen.HeTongKham, "XepPhongGiuong", ChucNang.Xoa,,, txtMaKk2.Tag.ToString, , True) Then Cursor = Cursors.Default : Exit Sub
        If TrangThai(sMaKcb_, , , True) <> 0 Then Cursor = Cursors.Default : Exit Sub

        'Hỏi xóa
        If ThongBao.HienLap(52133, iSoLanHoiKhiXoa_, CDate(oDr_("tungay")).ToString("dd/MM/yyyy HH:mm")) = MsgBoxResult.Cancel Then Cursor = Cursors.Default : Exit Sub
        ' thongbao1 (int, size 8) and thongbao2 (nvarchar, size 4000) are named with sizes, and
        ' OArr returns them in that order as a message code and its text.
        Dim sTb As String = "", OArr() As Object = duLieuLamViec_.StoredExecReturn("spdelxepphonggiuong" & If(bSytaNix_, "sytanix", ""), sTb, _
                                             New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                             "makcb", SqlDbType.NVarChar, oDr_("makcb").ToString, _
                                             "madieutri", SqlDbType.BigInt, oDr_("madieutri"), _
                                             "maxep", SqlDbType.Int, oDr_("maxep"), _
                                             "ailam", SqlDbType.NVarChar, AiLam, "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
        Cursor = Cursors.Default
        'Thông báo
        If sTb <> "" Then
            ThongBao.Hien(51002, sTb)
        ElseIf OArr(0) <> 0 Then
            ThongBao.Hien(OArr(0), OArr(1))
        Else
            ' The audit record captures the listed columns of the deleted row and labels relative
            ' rows with " thân nhân".
            Dim sLuuVet As String = LayDuLieuLuuVet(oDr_, "xếp phòng giường" & If(bSytaNix_, " thân nhân", ""), DataRowState.Deleted, _
                                                    "maxep,makk,madonnguyen,maphong,magiuong,makcb,madieutri,madieutridn,tungay,denngay,manv,lydo,ailam", True)
            LuuVetNguoiDung(DuLieuLV.XoaDL, sLuuVet, Name)
            Call LayXepPhongGiuong()
            bThayDoi_ = True
        End If
    End Sub


#End Region

#Region " Thoát "
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        ' In add or edit mode, Exit cancels the edit through Huy rather than closing the form.
        If bThem_ OrElse bSua_ Then
            Call Huy()
        Else
            Me.Close()
        End If
    End Sub

#End Region

#Region " Các hàm tự tạo "
    Private Sub NutBam(Optional ByVal sThietLap As String = "1222223")
        ' Only an exactly seven-character string of digits 0 to 4 is accepted; anything else
        ' leaves every button where it is.
        If sThietLap.Length <> 7 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub
        ' x accumulates across calls, starting from btnThoat's row with a 3-pixel gap, so the call
        ' order fixes the sequence.
        Dim x As Int32 = 0, y As Int32 = btnThoat.Location.Y, kc As Int32 = 3
        ' Digits are read from right to left, so in "1222124" btnThoat gets '4', btnLuu '1', and
        ' the reload, print and search buttons all share the first digit '1'.
        DinhViNutBam(sThietLap(6), btnThoat, x, y, kc)
        DinhViNutBam(sThietLap(5), btnXoa, x, y, kc)
        DinhViNutBam(sThietLap(4), btnLuu, x, y, kc)
        DinhViNutBam(sThietLap(3), btnSua, x, y, kc)
        DinhViNutBam(sThietLap(2), btnThem, x, y, kc)
        DinhViNutBam(sThietLap(1), btnDatGiuong, x, y, kc)
        DinhViNutBam(sThietLap(0), btnTaiLai, x, y, kc)
        DinhViNutBam(sThietLap(0), btnInTheoDoi, x, y, kc)
        DinhViNutBam(sThietLap(0), btnTraCuu, x, y, kc)
    End Sub


    Private Sub TrangThaiDieuKhien(Optional ByVal bChiDoc As Boolean = True)
        Dim bKCB As Boolean = False
        If oDr_ IsNot Nothing Then bKCB = ValBoolean(oDr_("tiepnhan"))
        ' The selectors are inverted: they are editable in read mode and locked while editing, so
        ' the patient and department cannot change mid-edit.
        cboBenhNhan.ReadOnly = Not bChiDoc
        cboKhoaXepGiuong.ReadOnly = Not bChiDoc
        cboDonEvrofenXepGiuong.ReadOnly = Not bChiDoc
        ' During editing, an admission-linked row keeps its location, dates and staff locked,
        ' while reason, item, surcharge and hourly stay editable.
        txtMaKk2.ReadOnly = If(bChiDoc, True, bKCB)
        txtMaDonEvrofen2.ReadOnly = If(bChiDoc, True, bKCB)
        txtMaPhong2.ReadOnly = If(bChiDoc, True, bKCB)
        txtMaGiuong2.ReadOnly = If(bChiDoc, True, bKCB)
        txtTuNgay.ReadOnly = If(bChiDoc, True, bKCB)
        txtDenNgay.ReadOnly = If(bChiDoc, True, bKCB)
        txtMaNv.ReadOnly = If(bChiDoc, True, bKCB)
        txtLyDo.ReadOnly = bChiDoc
        txtMaHh.ReadOnly = bChiDoc
        chkPhuThu.ReadOnly = bChiDoc
        chkTheoGio.ReadOnly = bChiDoc

        ' The stop-treatment fields follow chkDungDieuTri's lock, and a new row starts with it
        ' unchecked.
        If bDungDieuTri Then
            chkDungDieuTri.ReadOnly = bChiDoc
            txtDungTuNgay.ReadOnly = (chkDungDieuTri.ReadOnly)
            txtDungDenNgay.ReadOnly = (chkDungDieuTri.ReadOnly)
            txtLyDoDung.ReadOnly = (chkDungDieuTri.ReadOnly)
            If bThem_ Then chkDungDieuTri.Checked = False
        End If
    End Sub

    Private Function LayBenhNhan() As DataRow
        ' '#' and '$' are stripped from the typed code before candidates are built.
        Dim sLoi As String = "", sMaKcb As String = "", sBoSung As String = "", sMa As String = txtMaKCB.Text.Replace("#", "").Replace("$", ""), sCheckMaKcb As String
        ' Input of 10 or more characters is used as the code. Shorter input yields two or three
        ' candidates. "12345" gives YY00012345, (YY−1)00012345 and 1200000345, where YY is the
        ' current two-digit year.
        If sMa.Length >= 10 Then
            sMaKcb = "," & sMa : sBoSung &= sMa
        Else
            sCheckMaKcb = Now.ToString("yy") & Strings.Right(New String("0", 8) & sMa, 8)
            sMaKcb &= "," & sCheckMaKcb
            sBoSung &= If(sBoSung <> "", " " & _HOAC_ & " ", "") & sCheckMaKcb
            sCheckMaKcb = (CDbl(Now.ToString("yy")) - 1).ToString("00") & Strings.Right(New String("0", 8) & sMa, 8)
            sMaKcb &= "," & sCheckMaKcb
            sBoSung &= If(sBoSung <> "", " " & _HOAC_ & " ", "") & sCheckMaKcb
            If sMa.Length > 2 AndAlso sMa.Length <= 10 Then
                sCheckMaKcb = sMa.Substring(0, 2) & Strings.Right(New String("0", 8) & sMa.Substring(2), 8)
                sMaKcb &= "," & sCheckMaKcb
                sBoSung &= If(sBoSung <> "", " " & _HOAC_ & " ", "") & sCheckMaKcb
            End If
        End If
        ' The leading comma is removed, leaving a comma-separated list for the procedure; sBoSung
        ' holds the same codes joined by _HOAC_ for the not-found message.
        If sMaKcb <> "" Then sMaKcb = sMaKcb.Substring(1)


        Dim oDt As DataTable = duLieuLamViec_.StoredToDatatable("spgettthanhchinh", sLoi, "makcb", NVarChar, sMaKcb)
        ' A load error shows 52011 and no match shows 52012 with the tried codes. Otherwise only
        ' the first matching row is returned.
        If oDt Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52011) : Return Nothing
        ElseIf oDt.Rows.Count = 0 Then
            ThongBao.Hien(52012, sBoSung) : Return Nothing
        Else
            Return oDt.Rows(0)
        End If
    End Function

    Private Sub LayKhoaDieuTri()

        Dim Sloi As String = ""
        Cursor = Cursors.WaitCursor
        'nap du lieu
        Dim oDs As DataSet = duLieuLamViec_.StoredToDataset("spgetkhoaxepgiuong", Sloi, "makcb", NVarChar, sMaKcb_)
        Cursor = Cursors.Default

        If oDs Is Nothing OrElse Sloi <> "" Then
            ThongBao.Hien(52145, Sloi) : Exit Sub
        End If
        ' The flag is raised only after a successful load and is cleared once both combos are
        ' bound.
        bDangNap_ = True
        oDtDT_ = oDs.Tables(0)
        With cboKhoaXepGiuong
            .DisplayMember = "tenkk"
            .ValueMember = "madieutri"
            .DataSource = oDtDT_
            If oDtDT_.Rows.Count > 0 Then .SelectedIndex = 0
        End With

        oDtDN_ = oDs.Tables(1)

        ' "1 = 2" shows no units when no department is selected. makk 5 with madieutri 100 gives
        ' "1 = 1 AND (makk IS NULL OR makk = 5) AND (madieutri IS NULL OR madieutri = 100)".
        Dim sRowfilter As String = "1 = 2", oDR As DataRow = cboKhoaXepGiuong.SelectedItem
        If oDR IsNot Nothing Then
            sRowfilter = "1 = 1"
            If oDR("makk").ToString <> "" Then sRowfilter &= " AND (makk IS NULL OR makk = " & oDR("makk") & ")"
            If oDR("madieutri").ToString <> "" Then sRowfilter &= " AND (madieutri IS NULL OR madieutri = " & oDR("madieutri") & ")"
        End If
        oDtDN_.DefaultView.RowFilter = sRowfilter

        With cboDonEvrofenXepGiuong
            .DisplayMember = "tendonnguyen"
            .ValueMember = "madieutridn"
            .DataSource = oDtDN_.DefaultView
            If oDtDN_.DefaultView.Count > 0 Then .SelectedIndex = 0
        End With
        bDangNap_ = False
    End Sub

    Private Sub LayXepPhongGiuong()
        bDangNap_ = True
        Dim sLoi As String = ""
        Cursor = Cursors.WaitCursor
        oDtPG_ = duLieuLamViec_.StoredToDatatable("spgetxepphonggiuong", sLoi, "makcb", SqlDbType.NVarChar, sMaKcb_, "madieutri", SqlDbType.BigInt, ValNull(iMaDieuTri_), _
                                                  "madieutridn", SqlDbType.Int, ValNull(iMaDieuTriDN_))
        Cursor = Cursors.Default
        If oDtPG_ Is Nothing OrElse sLoi <> "" Then
            ' On failure the default button layout is restored and the loading flag is cleared
            ' before leaving.
            ThongBao.Hien(52134, sLoi) : Call NutBam() : bDangNap_ = False : Exit Sub
        End If

        ' The grid is formatted against the fresh table before the view filter and binding are
        ' applied.
        DinhDangLuoi(dgvChuyenPhong, oDtPG_, sDinhDang_)

        ' ma 0 shows every row, 1 only the patient's rows (masytanix = 0), and 2 only relatives'
        ' rows.
        Select Case cboBenhNhan.SelectedItem("ma")
            Case 0
                oDtPG_.DefaultView.RowFilter = ""
            Case 1
                oDtPG_.DefaultView.RowFilter = "masytanix = 0"
            Case 2
                oDtPG_.DefaultView.RowFilter = "masytanix <> 0"
        End Select

        dgvChuyenPhong.DataSource = oDtPG_.DefaultView
        bDangNap_ = False

        ' The row-enter handler is called for row 0 after rebinding so the selection-dependent
        ' state follows the new data.
        dgvChuyenPhong_RowEnter(dgvChuyenPhong, New DataGridViewCellEventArgs(0, 0))
    End Sub
#End Region

#Region " Khai bao bien, hang so "
    Private Function DangSua() As Boolean
        ' With no loaded table or no current row, nothing is written and the result is False.
        If oDtPG_ Is Nothing OrElse oDr_ Is Nothing Then Return False
        'lưu giá trị thay đổi
        GanGiaTri(oDr_, "ct", lblMaKcb.Tag)
        GanGiaTri(oDr_, "makk", txtMaKk2.Tag)
        GanGiaTri(oDr_, "madonnguyen", txtMaDonEvrofen2.Tag)
        GanGiaTri(oDr_, "maphong", txtMaPhong2.Tag)
        GanGiaTri(oDr_, "magiuong", txtMaGiuong2.Tag)
        GanGiaTri(oDr_, "makcb", sMaKcb_)
        GanGiaTri(oDr_, "madieutri", iMaDieuTri_)
        GanGiaTri(oDr_, "tungay", txtTuNgay.Value)
        GanGiaTri(oDr_, "denngay", ValNull(txtDenNgay.Value))
        GanGiaTri(oDr_, "manv", txtMaNv.Tag)
        GanGiaTri(oDr_, "lydo", txtLyDo.Text)
        GanGiaTri(oDr_, "mahh", txtMaHh.Tag)
        GanGiaTri(oDr_, "phuthu", chkPhuThu.Checked)
        GanGiaTri(oDr_, "theogio", chkTheoGio.Checked)
        ' For the detached new row in btnThem the state is Detached, so this returns True. For an
        ' accepted row it is True only when an assigned value changed it.
        Return oDr_.RowState <> DataRowState.Unchanged
    End Function
#End Region

End Class
