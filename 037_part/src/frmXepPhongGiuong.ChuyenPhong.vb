' Covers the patient, unit and room-transfer side of the room and bed assignment form. Confirming
' a visit code adds the patient to the local patient table and sets the price parameters and
' service filter for the service box. It then clears and reloads the unit data. The unit and ward
' combos narrow the ward list and set the treatment ids before the transfer grid is reloaded. On
' the edit side, choosing a unit cascades through chained handlers to ward, room, bed and service,
' each narrowing the next lookup. bDangNap_ mutes handlers during loading, and bThem_/bSua_ mark
' add/edit mode, which row changes and reload guard with a save prompt.
Imports LrSystemCore
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModDongBoLuoi
Imports LrSystemCore.ModOpenForm
Imports LrSystemCore.Soldaren_ModPhanQuyen
Imports LrHelperCore
Imports LrHelperCore.ModHieuHel

Partial Public Class frmXepPhongGiuong
    Inherits System.Windows.Forms.Form

#Region "Bệnh nhân"
    Private Sub txtMaKCB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMaKCB.Validating
        ' The code is restored from sMakcbLink when the box is empty, or when validation is not
        ' cancelled and the text still equals the last accepted code in Tag. When the ValueChanged
        ' handler calls in with Cancel already True, only the empty case restores.
        If txtMaKCB.Text = "" Or (e.Cancel = False AndAlso txtMaKCB.Text.Equals(txtMaKCB.Tag)) Then
            Me.txtMaKCB.LrDangNap = True
            txtMaKCB.Text = sMakcbLink
            txtMaKCB.Tag = sMakcbLink
            Me.txtMaKCB.LrDangNap = False
            ' Stops without a lookup when no patient is linked or a name is already shown, so the
            ' same patient is not reloaded.
            If sMakcbLink = "" OrElse txtHoTen.Text.Trim <> "" Then Exit Sub
        End If
        ' Kiểm tra bệnh nhân có trong dataset chưa
        Dim drBN As DataRow = LayBenhNhan()
        If drBN Is Nothing Then Exit Sub

        ' Rows.Find searches by oDtBN_'s primary key, so the table must be keyed on makcb. The
        ' seven fields are copied only when the patient is missing, so validating again adds no
        ' duplicate row.
        Dim drTrong As DataRow = oDtBN_.Rows.Find(drBN.Item("makcb").ToString)
        If drTrong Is Nothing Then
            drTrong = oDtBN_.NewRow
            drTrong.Item("ct") = drBN.Item("ct")
            drTrong.Item("makcb") = drBN.Item("makcb")
            drTrong.Item("hoten") = drBN.Item("hoten")
            drTrong.Item("tenphai") = drBN.Item("tenphai")
            drTrong.Item("madoituong") = drBN.Item("madoituong")
            drTrong.Item("matuyendangky") = drBN.Item("matuyendangky")
            drTrong.Item("ngaydk") = drBN.Item("ngaydk")
            oDtBN_.Rows.Add(drTrong)
        End If

        ' sMakcbLink is what the top of this method falls back to later; sMaKcb_ is the code the
        ' buttons below act on.
        sMakcbLink = drBN.Item("makcb").ToString
        sMaKcb_ = sMakcbLink

        Me.txtMaKCB.LrDangNap = True
        Me.lblMaKcb.Tag = drBN.Item("ct")
        txtMaKCB.Text = drBN.Item("makcb").ToString
        txtMaKCB.Tag = drBN.Item("makcb").ToString

        txtHoTen.Text = drBN.Item("hoten").ToString
        txtTenPhai.Text = drBN.Item("tenphai").ToString
        txtMaKCB.LrGiaTri = Me.txtMaKCB.Tag
        Me.txtMaKCB.LrDangSua = False
        Me.txtMaKCB.LrDangNap = False

        ' Cập nhật giá dịch vụ cho bệnh nhân
        Dim dNgayGia As Date = ModHieuHel.LayNgayLayGia(drTrong.Item("madoituong"), drTrong.Item("ngaydk"), drTrong.Item("ngaydk"))
        ' Parameter text for the service price lookup: service type 7, the patient's object and
        ' registration route, and the price date as dd/MM/yyyy.
        Dim sTSTT_Gia_ As String = <par>
    @matldv = 7,
    @madoituong = <%= drTrong.Item("madoituong") %>,
    @matuyendangky = '<%= drTrong.Item("matuyendangky") %>',
    @ngaygia = '<%= dNgayGia.ToString("dd/MM/yyyy") %>'</par>
        ' The extra key joins the same four values with no separators. For example, object 2,
        ' route "A" and the price date give "72A" followed by the date as ddMMyyyy.
        Me.txtMaHh.LrKhoaBoSung = 7 & drTrong.Item("madoituong").ToString & drTrong.Item("matuyendangky").ToString & dNgayGia.ToString("ddMMyyyy")
        Dim sDieuKienLoc_ As String = ""
        ' Inpatients get code 1 and others 2. A service whose slash-delimited setup list holds
        ' "/1/" (or "/2/") is hidden, and an empty setup list keeps the service visible.
        sDieuKienLoc_ &= <s>(thietlapdichvu = '' OR thietlapdichvu NOT LIKE '%/<%= If(ModLucHel.Isnoitru(txtMaKCB.Tag), 1, 2) %>/%')</s>.Value
        txtMaHh.LrDieuKienLoc = sDieuKienLoc_
        txtMaHh.LrCauLenhThamSo = sTSTT_Gia_

        ' Hủy bảng để nạp lại theo bệnh nhân mới
        Huy()
        ' Lấy ngành cho điều trị, chọn trước ngành hiện tại để xếp giường cho dễ
        LayKhoaDieuTri()
    End Sub

    Private Sub txtMaKCB_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtMaKCB.ValueChanged
        ' Passing Cancel = True turns off the "text equals Tag" shortcut, so any non-empty code
        ' typed in is looked up again.
        txtMaKCB_Validating(txtMaKCB, New System.ComponentModel.CancelEventArgs(True))
        txtMaKCB.SelectAll()
    End Sub

    ''' <summary>Lấy danh sách xep-giuong cho bệnh nhân được chọn cập nhật lên lưới chuyển phòng</summary>
    Private Sub cboBenhNhan_ValueChanged(ByVal sender As System.Object, ByVal e As LrSystemCore.LrComboBoxValueChangedEventArgs) Handles cboBenhNhan.ValueChanged
        If bDangNap_ = True Then Exit Sub

        ' ma = 2 sets bSytaNix_, which also drives the lblMaHh marker on row entry.
        bSytaNix_ = (cboBenhNhan.SelectedItem.Item("ma") = 2)
        Me.lblMaHh.LrHienDauNhac = bSytaNix_
        ' Reloads the transfer grid for the selected patient entry.
        LayXepPhongGiuong()
    End Sub
#End Region

#Region "Đơn xếp giường"
    Private Sub cboKhoaXepGiuong_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrComboBoxValueChangedEventArgs) Handles cboKhoaXepGiuong.ValueChanged
        If bDangNap_ = True Then Exit Sub

        ' "1 = 2" matches no row, so with no unit selected the ward list is empty. Values are
        ' concatenated without quotes. For example, unit 5 with treatment 12 gives "1 = 1 AND
        ' (makk IS NULL OR makk = 5) AND (madieutri IS NULL OR madieutri = 12)". Rows with a null
        ' unit or treatment pass either test.
        Dim sLoc As String = "1 = 2"
        Dim drK As DataRow = cboKhoaXepGiuong.SelectedItem
        If drK IsNot Nothing Then
            sLoc = "1 = 1"
            Dim sMaNganh_ As String = drK.Item("makk").ToString
            Dim sMaDieuTri_ As String = drK.Item("madieutri").ToString
            If sMaNganh_ <> "" Then sLoc &= " AND (makk IS NULL OR makk = " & drK.Item("makk") & ")"
            If sMaDieuTri_ <> "" Then sLoc &= " AND (madieutri IS NULL OR madieutri = " & drK.Item("madieutri") & ")"
        End If
        oDtDN_.DefaultView.RowFilter = sLoc
        ' The filtered view is rebound to the ward combo.
        cboDonEvrofenXepGiuong.DataSource = oDtDN_.DefaultView
        ' Called explicitly so the treatment pelrimex and the grid follow the new unit filter.
        cboDonEvrofenXepGiuong_ValueChanged(cboDonEvrofenXepGiuong, Nothing)
    End Sub

    ''' <summary>Cập nhật danh sách xếp giường bệnh nhân chọn đơn nguyên điều trị hiện tại</summary>
    Private Sub cboDonEvrofenXepGiuong_ValueChanged(ByVal sender As System.Object, ByVal e As LrSystemCore.LrComboBoxValueChangedEventArgs) Handles cboDonEvrofenXepGiuong.ValueChanged
        If bDangNap_ = True Then Exit Sub

        ' Reset first so a missing selection leaves 0 and not the previous patient's pelrimex.
        iMaDieuTri_ = 0
        iMaDieuTriDN_ = 0

        Dim drK As DataRow = cboKhoaXepGiuong.SelectedItem
        ' The unit's treatment id and the ward's treatment id are read separately. Either stays 0
        ' when its combo has no selection.
        If drK IsNot Nothing Then iMaDieuTri_ = ModHieuSys.ValNothing(drK.Item("madieutri"))
        Dim drDN As DataRow = cboDonEvrofenXepGiuong.SelectedItem
        If drDN IsNot Nothing Then iMaDieuTriDN_ = ModHieuSys.ValNothing(drDN.Item("madieutridn"))

        LayXepPhongGiuong()

    End Sub

#End Region

#Region "Cập nhật chuyển phòng"
    Private Sub dgvChuyenPhong_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvChuyenPhong.RowValidating
        ' Only reacts when the grid itself has focus, so focus changes made in code are not
        ' interrupted by the save prompt.
        If Me.ActiveControl IsNot dgvChuyenPhong Then Exit Sub
        If DangSua() = True Then
            Select Case HoiKhiDangSua()
                Case MsgBoxResult.Yes
                    ' Yes saves, and if the save fails the row change is cancelled, so the user
                    ' stays on the unsaved row.
                    e.Cancel = Not Luu(False, False)
                Case MsgBoxResult.No
                    ' No drops the pending add/edit state, resets the status label and controls,
                    ' and lets the move go ahead.
                    bThem_ = False : bSua_ = False : lblTrangThai.Dung() : TrangThaiDieuKhien(True)
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
            Exit Sub
        End If
        ' An add with no changes is simply abandoned when leaving the row.
        If bThem_ = True Then
            bThem_ = False : bSua_ = False : lblTrangThai.Dung() : TrangThaiDieuKhien(True)
        End If
    End Sub

    Private Sub dgvChuyenPhong_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChuyenPhong.RowEnter
        ' Skips header rows, loading, and add/edit mode, so the editor fields are not overwritten
        ' while a change is pending.
        If bDangNap_ = True OrElse e.RowIndex < 0 OrElse bThem_ = True OrElse bSua_ = True Then Exit Sub
        HienThongTin(GetCurrentRow(dgvChuyenPhong, e.RowIndex))
        Me.lblMaHh.LrHienDauNhac = bSytaNix_
        ' Focus moves to the new-unit box, the start of the unit → ward → room → bed cascade
        ' below.
        Me.ActiveControl = txtMaKk2
        txtMaKk2.SelectAll()
    End Sub

    Private Sub lblAiLam_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' An empty Tag means there is no user-history key to show.
        If lblAiLam.Tag = "" Then Exit Sub

        ShowAiLam(lblAiLam.Tag)
    End Sub

#Region "Phòng - Giường mới"
    Private Sub txtMaKk2_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtMaKk2.ValueChanged
        ' With no unit chosen the ward lookup gets the match-nothing filter. Otherwise it is
        ' limited to that unit's code, quoted as text.
        If txtMaKk2.Tag.ToString = "" Then
            txtMaDonEvrofen2.LrDieuKienLoc = "1 = 2"
        Else
            txtMaDonEvrofen2.LrDieuKienLoc = "makk = '" & txtMaKk2.Tag & "'"
        End If
        txtMaDonEvrofen2.LrGiaTri = txtMaDonEvrofen2.Tag.ToString
        ' The ward handler is called directly with the ward box's current record, so the room
        ' filter is rebuilt even when the ward value itself did not change.
        txtMaDonEvrofen2_ValueChanged(Nothing, New LrSystemCore.LrTextBoxValueChangedEventArgs(txtMaDonEvrofen2.LrBanGhi, txtMaDonEvrofen2.LrGiaTriPhu, "", False))
    End Sub

    Private Sub txtMaDonEvrofen2_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtMaDonEvrofen2.ValueChanged
        If txtMaKk2.Tag.ToString = "" Then
            txtMaPhong2.LrDieuKienLoc = "1 = 2"
        Else
            ' For example, unit 3 and ward 7 give "makk = 3 AND madonnguyen = 7". With no ward the
            ' filter is just "makk = 3".
            txtMaPhong2.LrDieuKienLoc = "makk = " & txtMaKk2.Tag.ToString & If(txtMaDonEvrofen2.Tag.ToString = "", "", " AND madonnguyen = " & txtMaDonEvrofen2.Tag.ToString)
        End If
        txtMaPhong2.LrGiaTri = txtMaPhong2.Tag.ToString
        txtMaPhong2_ValueChanged(Nothing, New LrSystemCore.LrTextBoxValueChangedEventArgs(txtMaPhong2.LrBanGhi, txtMaPhong2.LrGiaTriPhu, "", False))
    End Sub

    Private Sub txtMaPhong2_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtMaPhong2.ValueChanged
        ' With no room record, the bed and service lookups are emptied and their values cleared.
        If e.BanGhi Is Nothing Then
            txtMaGiuong2.LrDieuKienLoc = "1 = 2"
            txtMaGiuong2.LrGiaTri = ""
            txtMaHh.LrDieuKienLoc = "1 = 2"
            txtMaHh.LrGiaTri = ""
        Else
            ' Cập nhật dịch vụ cho bệnh nhân
            Dim sDieuKienLoc_ As String = <s>(dichvutheokhoa = '' OR dichvutheokhoa LIKE '%/<%= txtMaKk2.LrBanGhi.Item("makk").ToString %>/%')</s>.Value
            ' Bổ sung thêm việc lọc theo phòng
            sDieuKienLoc_ &= <s> AND (dichvutheophong = '' OR dichvutheophong LIKE '%/<%= txtMaPhong2.LrBanGhi.Item("maphong").ToString %>/%')</s>.Value
            ' The service filter ANDs three slash-delimited list tests. Unit 3 and room 12 match
            ' services whose unit list is empty or has "/3/" and whose room list is empty or has
            ' "/12/". The inpatient/outpatient exclusion from patient loading is then added.
            sDieuKienLoc_ &= <s> AND (thietlapdichvu = '' OR thietlapdichvu NOT LIKE '%/<%= If(ModLucHel.Isnoitru(txtMaKCB.Tag), 1, 2) %>/%')</s>.Value
            txtMaHh.LrDieuKienLoc = sDieuKienLoc_
            txtMaGiuong2.LrDieuKienLoc = "makk = '" & txtMaKk2.Tag & "' AND maphong = '" & txtMaPhong2.Tag & "'"
            ' The bed handler runs with the current bed record, so the service code follows the
            ' bed even when the bed is unchanged.
            txtMaGiuong2_ValueChanged(txtMaGiuong2, New LrSystemCore.LrTextBoxValueChangedEventArgs(txtMaGiuong2.LrBanGhi, txtMaGiuong2.LrGiaTriPhu, "", False))
        End If
    End Sub

    Private Sub txtMaGiuong2_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtMaGiuong2.ValueChanged
        If bDangNap_ = True Then Exit Sub
        ' The service code comes from the chosen bed's mahh column. It is blanked when no bed is
        ' chosen.
        Me.txtMaHh.LrGiaTri = If(e.BanGhi Is Nothing, "", e.BanGhi.Item("mahh").ToString)
    End Sub

    Private Sub txtMaGiuong2_TamGiacMouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaGiuong2.TamGiacMouseDown
        ' Wrapping the facility code in commas means only whole entries of the list match. For
        ' example, ",3810," is not found in ",38100,38240,52001,". When the bed-control setting is
        ' on or the code matches, the bed list is re-read from spgetdmgiuong each time the
        ' dropdown is opened.
        If ModThietLap.bSX_KiemSoatXepGiuong OrElse ",38100,38240,52001,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            txtMaGiuong2.LrDuLieu = duLieuLamViec_.LayBangDL("Exec spgetdmgiuong", "", False)
        End If
    End Sub

#End Region

    Private Sub btnTinhGiuongTuDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTinhGiuongTuDong.Click
        If bThem_ OrElse bSua_ Then Exit Sub
        Cursor = Cursors.WaitCursor

        ' Mở giao diện tính giường tự động
        Dim dlg As DialogResult = DialogResult.Cancel
        ' The automatic bed calculation opens modally for the current visit code. Its result comes
        ' back in dlg.
        OpenNewFormWBase(New WTinhGiuongTuDong(sMaKcb_), , , True, Me, dlg)
        ' bCoChiPhi_ is only set on OK and is never cleared here.
        If dlg = Windows.Forms.DialogResult.OK Then bCoChiPhi_ = True
        Cursor = Cursors.Default
    End Sub

    Private Sub btnDaTinh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaTinh.Click
        ' Needs a current row bound to data and no pending add/edit.
        If dgvChuyenPhong.Rows.Count = 0 OrElse dgvChuyenPhong.CurrentRow Is Nothing OrElse dgvChuyenPhong.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        If bThem_ OrElse bSua_ Then Exit Sub

        ' The add right is checked against the unit currently in the new-unit box.
        If Not CheckQuyen(LoaiQuyen.NoiTru, "XepPhongGiuong", ChucNang.Them, "", True, txtMaKk2.Tag.ToString, "", True) Then Exit Sub
        ' Xóa chi phí tạm tính của bệnh nhân
        If ThongBao.Hien(53065, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) = MsgBoxResult.Cancel Then Exit Sub

        ' Visit code, treatment id and assignment id come from oDr_. The procedure's Boolean
        ' result picks which message is shown.
        If duLieuLamViec_.StoredExec("spdelchiphitamtinhbn", "", "makcb", SqlDbType.NVarChar, oDr_.Item("makcb"), "madieutri", SqlDbType.BigInt, oDr_.Item("madieutri"), "maxep", SqlDbType.Int, oDr_.Item("maxep")) Then
            ThongBao.Hien(51003, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        Else
            ThongBao.Hien(51002, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        End If
    End Sub
#End Region

    Private Sub btnTaiLai_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaiLai.Click
        If DangSua() = True Then
            Select Case HoiKhiDangSua()
                Case MsgBoxResult.Yes
                    ' The reload is abandoned if saving fails, so unsaved edits are not lost by
                    ' reloading.
                    If Luu(True, False) = False Then Exit Sub
                Case MsgBoxResult.No
                    bThem_ = False : bSua_ = False : lblTrangThai.Dung() : TrangThaiDieuKhien(True)
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        ElseIf bThem_ = True Then
            bThem_ = False : bSua_ = False : lblTrangThai.Dung() : TrangThaiDieuKhien(True)
        End If
        ' Reached after a save, a discard, or when nothing was pending.
        LayXepPhongGiuong()
    End Sub

    Private Sub btnInTheoDoi_Click(sender As Object, e As EventArgs) Handles btnInTheoDoi.Click
        If sMaKcb_ Is Nothing OrElse sMaKcb_.Length = 0 Then
            ModMsgBox.MsgBox("Chọn bệnh nhân muốn xem theo dõi", MsgBoxStyle.Exclamation, "Thông báo")
            Return
        End If

        Cursor = Cursors.WaitCursor
        Dim PrIn As New clsPrint("BaoCaoTongHopNgayGiuong", btnInTheoDoi, "Xem/In...")


        ' The visit code is embedded with single quotes doubled. The start is the first treatment
        ' date, and DBNull means the patient has no treatment record.
        Dim oTuNgay As Object = modReport.LayBangDL("select min(ngay) from dieutri where makcb=N'" & sMaKcb_.Replace("'", "''") & "'", modReport.DL.SQL, "").Rows(0).Item(0)
        If IsDBNull(oTuNgay) Then
            Cursor = Cursors.Default
            ModMsgBox.MsgBox("Bệnh nhân chưa có thông tin điều trị", MsgBoxStyle.Exclamation, "Thông báo")
            Return
        End If
        Dim dtFrom As Date = oTuNgay.ToString
        ' The end is the earliest discharge registration. When there is none, SQL returns the
        ' current time as dd/MM/yyyy HH:mm text, which is converted to a Date here.
        Dim dtTo As Date = modReport.LayBangDL("Select IsNull((select Min(ngay) from dangkyravien where makcb=N'" & sMaKcb_.Replace("'", "''") & "'),Format(GetDate(),N'dd/MM/yyyy HH:mm'))", modReport.DL.SQL, "").Rows(0).Item(0).ToString
        If dtFrom > dtTo Then
            Cursor = Cursors.Default
            ModMsgBox.MsgBox("Từ ngày không lớn hơn đến ngày", MsgBoxStyle.Exclamation, "Thông báo")
            Return
        End If

        Dim dDenNgay_ As Date
        While dtFrom <= dtTo

            ' dDenNgay_ is the last day of dtFrom's month, built as day/month/year text and
            ' converted to Date. For example, any day in April gives 30/4 of that year.
            dDenNgay_ = DateTime.DaysInMonth(dtFrom.Year, dtFrom.Month) & "/" & dtFrom.Month & "/" & dtFrom.Year

            ' A month that ends before dtTo gets a page with an open end. The month holding dtTo
            ' gets a page ending at dtTo, and the loop stops. For example, from mid-March to
            ' mid-May gives March from its start, April from the 1st, and May from the 1st to
            ' dtTo.
            If dDenNgay_ < dtTo Then
                PrIn.DanhSachMauIn.Add(ModQuy.nap1thang(btnInTheoDoi, sMaKcb_, dtFrom.Month, dtFrom.Year, dtFrom.ToString("dd/MM/yyyy HH:mm"), Nothing, sMaKcb_))
            Else
                PrIn.DanhSachMauIn.Add(ModQuy.nap1thang(btnInTheoDoi, sMaKcb_, dtFrom.Month, dtFrom.Year, dtFrom.ToString("dd/MM/yyyy HH:mm"), dtTo.ToString("dd/MM/yyyy HH:mm"), sMaKcb_))
                Exit While
            End If
            ' Moves to the first of the next month, rolling December over to January of the next
            ' year.
            If dtFrom.Month = 12 Then
                dtFrom = "01/01/" & dtFrom.Year + 1
            Else
                dtFrom = "01/" & dtFrom.Month + 1 & "/" & dtFrom.Year
            End If

        End While

        Dim bDaGanTag As Boolean = False
        Dim PrDangMo As clsPrint = Nothing
        ' The list is walked from index 1 and empty entries are skipped. Each report is given the
        ' whole list, and each is checked for an already open form with its name.
        For i As Integer = 1 To PrIn.DanhSachMauIn.Count
            If IsNothing(PrIn.DanhSachMauIn.Item(i)) Then
                Continue For
            End If
            With CType(PrIn.DanhSachMauIn.Item(i), clsPrint)
                .DanhSachMauIn = PrIn.DanhSachMauIn
            End With
            Dim ctlF = Application.OpenForms(PrIn.DanhSachMauIn.Item(i).Name)
            If Not IsNothing(ctlF) Then
                PrDangMo = ctlF.Tag
                bDaGanTag = True
            End If
        Next
        ' If a report form is already open, the clsPrint kept in that form's Tag is shown instead.
        ' When several are open, the last one found wins.
        If bDaGanTag Then PrIn = PrDangMo

        ' Otherwise the first month's report is shown. If that entry is Nothing, PrIn becomes
        ' Nothing and nothing is shown.
        If bDaGanTag = False AndAlso PrIn.DanhSachMauIn.Count > 0 Then
            PrIn = PrIn.DanhSachMauIn.Item(1)
        End If

        If Not IsNothing(PrIn) Then
            PrIn.Show(False)
        End If

        Cursor = Cursors.Default
    End Sub
End Class
