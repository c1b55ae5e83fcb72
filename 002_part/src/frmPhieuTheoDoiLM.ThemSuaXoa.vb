' Handles the toolbar actions of the dialysis-tracking form: add, edit, save, delete, print, copy
' to other days, and the settings panel. Add, edit and delete each run the same guard chain (empty
' visit code, signed-row check, DuocPhepLam, CheckQuyen, SuaToBenhAnSauRaVien, DaChuyenKhoa)
' before touching data; delete and copy then call stored procedures on duLieuLamViec_. bThem_ and
' bSua_ hold the add/edit mode, and bDangNap_ is raised around programmatic changes so the date
' and settings handlers ignore them. Chart bitmaps are rebuilt through VeBieuDo whenever the row
' list or a drawing setting changes.
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

    Private Sub btnThem_Click(sender As Object, e As EventArgs) Handles btnThem.Click
        ' Leaving here, before the cursor is changed, means no restore is needed; every later
        ' failure jumps to exit_ so the wait cursor is always reset.
        If ucHC.LrMaKCB = "" Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.BenhAn, sTenQuyen_, ChucNang.THEM, "", True, sMaKK_, "", True) Then GoTo exit_
        If Not ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, Nothing, ModHieuSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, New ChucNang() {ChucNang.THEM}, Nothing, Nothing) Then GoTo exit_
        If ucHC.DaChuyenKhoa(True, True, "", True) Then GoTo exit_
        ' bThem_ and bSua_ are exclusive, and btnThoat and btnSCSaoChep read them to know an entry
        ' is open.
        bThem_ = True
        bSua_ = False

        TrangThaiDieuKhien(False)
        'nếu không chọn lấy giá trị cũ thì xóa thông tin và nạp giá trị mặc định
        If _
            Not chkTLLayGiaTriCu.Checked Then
            HienThongTin(Nothing)
            ' The defaults come from the settings panel: the stored doctor id iMaBsDt_ and the
            ' five txtTL text boxes that txtTL2_Validated hands to SetDefCheckedMH.
            txtMaBsDt.LrGiaTri(False) = iMaBsDt_
            txtMangLoc.Text = txtTLMangLoc.Text
            txtDichLoc.Text = txtTLDichLoc.Text
            txtHeparin.Text = txtTLHeparin.Text
            txtTanCong.Text = txtTLTanCong.Text
            txtDuyTri.Text = txtTLDuyTri.Text
        End If

        tabNhapLieu.SelectedIndex = 0
        ' The current user id is filled in whether or not old values were kept.
        txtMaDdTh.LrGiaTri(False) = iNguoiDungID_
        lblTrangThai.Text = _THEM_
        lblTrangThai.Chay()
        NutBam("2221224")


        ' A new entry always starts at the current time from ModLinhHel.Now, even when old values
        ' are kept.
        txtNgay.Value = ModLinhHel.Now(Nothing)
        ActiveControl = txtMaBsTh
        txtMaBsTh.SelectAll()

exit_:
        Cursor = Cursors.Default
    End Sub

    Private Sub btnSua_Click(sender As Object, e As EventArgs) Handles btnSua.Click
        If ucHC.LrMaKCB = "" Then Exit Sub

        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Dim oRowV As DataRowView = dgvDS.CurrentRow.DataBoundItem
        Dim oRow As DataRow = oRowV.Row
        ' A row with any non-empty "daky" value is refused with message 53093; delete applies the
        ' same rule.
        If oRow("daky").ToString <> "" Then
            ThongBao.Hien(53093, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo exit_
        End If

        ' The row's "maailam" user id is checked before the permission check, so this refusal
        ' comes first.
        If Not ModWKySo.DuocPhepLam(ModHieuSys.ValNothing(oRow("maailam")), "", True, "") Then GoTo exit_

        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.BenhAn, sTenQuyen_, ChucNang.SUA, "", True, sMaKK_, "", True) Then GoTo exit_
        If Not ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, Nothing, ModHieuSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, New ChucNang() {ChucNang.SUA}, Nothing, Nothing) Then GoTo exit_
        If ucHC.DaChuyenKhoa(True, True, "", True) Then GoTo exit_
        bThem_ = False
        bSua_ = True
        TrangThaiDieuKhien(False)
        lblTrangThai.Text = _SUA_
        lblTrangThai.Chay()
        NutBam("2221224")
        ActiveControl = txtNgay
        txtNgay.SelectAll()
exit_:
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        Luu()
    End Sub

    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        If ucHC.LrMaKCB = "" Then Exit Sub

        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Dim oRowV As DataRowView = dgvDS.CurrentRow.DataBoundItem
        Dim oRow As DataRow = oRowV.Row
        If oRow("daky").ToString <> "" Then
            ThongBao.Hien(53093, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo exit_
        End If

        If Not ModWKySo.DuocPhepLam(ModHieuSys.ValNothing(oRow("maailam")), "", True, "") Then GoTo exit_

        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.BenhAn, sTenQuyen_, ChucNang.XOA, "", True, sMaKK_, "", True) Then GoTo exit_
        If Not ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, Nothing, ModHieuSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, New ChucNang() {ChucNang.XOA}, Nothing, Nothing) Then GoTo exit_

        ' Asks for confirmation, showing the entry's time as dd/MM/yyyy HH:mm; Cancel aborts
        ' before the department-transfer check and the delete.
        If ThongBao.HienLap(53186, iSoLanHoiKhiXoa_, CDate(oRow("ngay")).ToString("dd/MM/yyyy HH:mm")) = MsgBoxResult.Cancel Then GoTo exit_
        If ucHC.DaChuyenKhoa(True, True, "", True) Then GoTo exit_
        Dim sErrMsg As String = ""


        ' The first string array lists the output parameters with their sizes; arrRet holds their
        ' returned values, and a nonzero first value is shown as a message code with the second as
        ' its text.
        Dim arrRet As Object() = duLieuLamViec_.StoredExecReturn("spdeltheodoilm", sErrMsg, New String() {"thongbao1", "8", "thongbao2", "4000"},
                                              New Object() {"matheodoi", SqlDbType.Int, oRow("matheodoi").ToString,
                                              "thongbao1", SqlDbType.Int, 0,
                                              "thongbao2", SqlDbType.NVarChar, ""})
        ' The cursor is reset here because both error branches below leave with Exit Sub instead
        ' of going through exit_.
        Me.Cursor = Cursors.Default
        If sErrMsg <> "" Then
            ThongBao.Hien(53185, sErrMsg)
            Exit Sub
        End If
        If arrRet(0) <> 0 Then
            ThongBao.Hien(arrRet(0), arrRet(1))
            Exit Sub
        End If

        ' bDangNap_ silences the date and settings handlers while the grid moves to another row
        ' after the removal.
        bDangNap_ = True
        oRow.Delete()
        ' The audit text is built after Delete but before AcceptChanges, which drops the row from
        ' the table, so the row is still attached when it is read.
        Dim sNoiDung As String = ModHieuSys.LayDuLieuLuuVet(oRow, "theo dõi lọc máu", Nothing, "", True)
        oRow.AcceptChanges()
        Call LuuVetNguoiDung(DuLieuLV.THUCTHI_XOA, sNoiDung, Me.Name, 0, "")
        bDangNap_ = False

        If dgvDS.CurrentRow Is Nothing Then
            HienThongTin(Nothing)
        Else
            dgvDS.CurrentRow.Selected = True
            ' The row-enter handler is invoked by hand so the detail fields show the row the grid
            ' moved to; with no row left the fields are cleared instead.
            dgvDS_RowEnter(dgvDS, New DataGridViewCellEventArgs(0, dgvDS.CurrentRow.Index))
        End If
        ' The preview chart is redrawn from the first row of the shrunken list.
        oBitmap_ = VeBieuDo(0, oDtDS_)
exit_:
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnInPhieu_Click(sender As Object, e As EventArgs) Handles btnInPhieu.Click
        If oDtDS_ Is Nothing Then Exit Sub
        btnInPhieu.HidePopup()
        Me.Cursor = Cursors.WaitCursor
        ' This local array shadows the field, so every later oBitmap_ in this method is the local
        ' one and the preview field is not replaced by printing.
        Dim oBitmap_ As Bitmap() = {Me.oBitmap_}
        ' The copy lets LayTheoDoiDeIn fill in rows from all departments without changing the
        ' grid's table.
        Dim oDt As DataTable = oDtDS_.Copy

        If chkIPInTatCaKhoa.Checked Then
            If Not LayTheoDoiDeIn(oDt) Then GoTo exit_
        End If
        ' An empty result aborts, so the Rows(0) reads below always have a row.
        If oDt Is Nothing OrElse oDt.Rows.Count = 0 Then GoTo exit_

        Dim iMaKCB As Long = ModHieuSys.ValNothing(oDt.Rows(0)("makhambenh"))
        Dim iMaDieuTri As Long = ModHieuSys.ValNothing(oDt.Rows(0)("madieutri"))
        Dim sTenBsDt As String() = {oDt.Rows(0)("tenbsdt").ToString}
        Dim oAnhChuKyBsDt As Bitmap = Nothing
        ' The signature image is the "AnhChuKy" of the first signature row whose vaiky is
        ' 'mabsdt'.
        Dim oDtChuKy = ModSelteTroHel.LayAnhChuKy(oDt.Rows(0)("daky").ToString)
        If oDtChuKy IsNot Nothing Then
            Dim rowsArray() As DataRow = oDtChuKy.Select("vaiky = 'mabsdt'")
            If rowsArray.Length > 0 Then
                oAnhChuKyBsDt = rowsArray(0)("AnhChuKy")
            End If
        End If
        Dim oAnhBsdt As Image() = New Image() {oAnhChuKyBsDt}
        Dim sGhiChu As String() = {If(chkTLInGhiChu.Checked, oDt.Rows(0)("ghichu").ToString, "")}
        ' An image cached in the oDtChuKy_ field under the row's mabsdt replaces the one just
        ' looked up.
        If Me.oDtChuKy_ IsNot Nothing AndAlso oDtChuKy_.ContainsKey(oDt.Rows(0)("mabsdt").ToString) Then
            oAnhBsdt(0) = oDtChuKy_(oDt.Rows(0)("mabsdt").ToString)
        End If
        If chkIPInTatCaKhoa.Checked OrElse chkIPInTatCaTrang.Checked Then
            ' A column count of zero or less falls back to 8.
            Dim iSoCot As Integer = ModLocBien.LocBien(txtTLSoCot.Text, Kieu.SO_EVROFEN, 8, "", False)
            If iSoCot <= 0 Then iSoCot = 8
            ' With 17 rows and 8 columns, (17 - 1) \ 8 = 2, so the arrays hold 3 pages starting at
            ' rows 0, 8 and 16.
            Dim iSoTrang As Integer = (oDt.Rows.Count - 1) \ iSoCot
            oBitmap_ = New Bitmap(iSoTrang) {}
            oAnhBsdt = New Image(iSoTrang) {}
            sTenBsDt = New String(iSoTrang) {}
            sGhiChu = New String(iSoTrang) {}
            For i As Integer = 0 To oBitmap_.Length - 1
                oBitmap_(i) = VeBieuDo(i * iSoCot, oDt)
                sTenBsDt(i) = oDt.Rows(i * iSoCot)("tenbsdt").ToString
                sGhiChu(i) = If(chkTLInGhiChu.Checked, oDt.Rows(i * iSoCot)("ghichu").ToString, "")
                Dim oAnhBSDT_ As Bitmap = Nothing
                ' This local shadows the oDtChuKy_ field only inside the loop; when no signature
                ' table comes back the slot keeps the Nothing it was created with.
                Dim oDtChuKy_ = ModSelteTroHel.LayAnhChuKy(oDt.Rows(i * iSoCot)("daky").ToString)
                If oDtChuKy_ IsNot Nothing Then
                    Dim rowsArray() As DataRow = oDtChuKy_.Select("vaiky = 'mabsdt'")
                    If rowsArray.Length > 0 Then
                        oAnhBsdt(i) = rowsArray(0)("AnhChuKy")
                    Else
                        oAnhBsdt(i) = Nothing
                    End If
                End If

                ' With only all departments checked, just the first page is drawn and the
                ' remaining slots stay Nothing.
                If Not chkIPInTatCaTrang.Checked Then Exit For
            Next
        End If

        ' The print's start date is the earliest "ngay" across the printed rows, not the first
        ' row's date.
        Dim dNgayVao As Date = ModHieuSys.ValNothing(oDt.Compute("MIN(ngay)", ""))
        Dim oClsPrint As clsPrint = Nothing
        ModSelteTroHel.InPhieuTheoDoiLM(btnInPhieu, LrMaKcb, iMaKCB, iMaDieuTri, dNgayVao, ucHC.txtSoBA.Text, oBitmap_, My.Resources.LuocDo,
                             oAnhBsdt, sTenBsDt, sGhiChu, chkIPInMaBenh.Checked,
                             chkIPInDienGiaiBenh.Checked, chkIPInGopMau.Checked, Not chkIPXuatBenhAn.Checked, oClsPrint)
        ' oClsPrint is read back after the print call; when it is set and export is checked, the
        ' visit code is stamped on it before it is sent to ExportJsonPrint.
        If chkIPXuatBenhAn.Checked AndAlso oClsPrint IsNot Nothing Then
            oClsPrint.signCA.maKCB = LrMaKcb
            ExportJsonPrint(oClsPrint)
        End If


exit_:
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        ' While an entry is open the first click cancels it through Huy; only a second click
        ' closes the form.
        If bThem_ OrElse bSua_ Then
            Huy()
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub txtSCSoNgay_Validated(sender As Object, e As EventArgs) Handles txtSCSoNgay.Validated
        If bDangNap_ Then Exit Sub
        ' The end date is counted from the entry date, not the copy start date: an entry on the
        ' 10th with 3 days gives the 13th.
        If txtSCTuNgay.Value <> Nothing AndAlso txtSCDenNgay.Value <> Nothing Then txtSCDenNgay.Value = DateAdd(DateInterval.Day, CInt(txtSCSoNgay.Text), txtNgay.Value)
        ' Called directly so the list of copy days is rebuilt even when the end date did not
        ' change.
        SCNgay_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub txtSCTuNgay_Validated(sender As Object, e As EventArgs) Handles txtSCTuNgay.Validated
        If bDangNap_ OrElse txtSCTuNgay.Value = Nothing OrElse txtSCDenNgay.Value = Nothing Then Exit Sub
        Dim dTuNgay As Date = txtSCTuNgay.Value
        If dTuNgay > txtSCDenNgay.Value Then
            ' A start on the 1st that passes the end date stretches the end to that month's last
            ' day: in a 30-day month, 1st + 29 days = 30th; any other start pulls the end up to
            ' the start.
            If dTuNgay.ToString("dd") = "01" Then
                txtSCDenNgay.Value = DateAdd(DateInterval.Day, DateTime.DaysInMonth(dTuNgay.Year, dTuNgay.Month) - 1, dTuNgay)
            Else
                txtSCDenNgay.Value = dTuNgay
            End If
        End If
    End Sub

    Private Sub txtSCDenNgay_Validated(sender As Object, e As EventArgs) Handles txtSCDenNgay.Validated
        If bDangNap_ OrElse txtSCTuNgay.Value = Nothing OrElse txtSCDenNgay.Value = Nothing Then Exit Sub
        Dim dDenNgay As Date = txtSCDenNgay.Value
        If dDenNgay < txtSCTuNgay.Value Then
            ' An end on a month's last day that falls before the start moves the start to the 1st
            ' of that month; otherwise the start is set equal to the end.
            If dDenNgay.ToString("dd") = DateTime.DaysInMonth(dDenNgay.Year, dDenNgay.Month) Then
                txtSCTuNgay.Value = New DateTime(dDenNgay.Year, dDenNgay.Month, 1)
            Else
                txtSCTuNgay.Value = dDenNgay
            End If
        End If
    End Sub

    Private Sub SCNgay_ValueChanged(sender As Object, e As EventArgs) Handles txtSCDenNgay.ValueChanged, txtSCTuNgay.ValueChanged
        If bDangNap_ Then Exit Sub
        ' With either bound empty the selectable days are cleared; otherwise LayNgaySaoChep
        ' rebuilds them from the range.
        If txtSCTuNgay.Value = Nothing OrElse txtSCDenNgay.Value = Nothing Then
            If oDtSaoChep_ IsNot Nothing Then oDtSaoChep_.Clear()
            Exit Sub
        End If
        LayNgaySaoChep()
    End Sub

    Private Sub btnSaoChep_PopupOpened(sender As Object, e As EventArgs) Handles btnSaoChep.PopupOpened
        txtSCSoNgay.Focus()
        txtSCSoNgay.SelectAll()
        If txtNgay.Text = "" Then
            ' bDangNap_ keeps the text changes from firing SCNgay_ValueChanged while the range and
            ' the day list are emptied.
            bDangNap_ = True
            txtSCTuNgay.Text = ""
            txtSCDenNgay.Text = ""
            oDtSaoChep_ = Nothing
            bDangNap_ = False
        Else
            txtSCGio.Text = txtNgay.LrGio
            ' Default range: from the day after the entry through the entry date plus the number
            ' in txtSCSoNgay.
            txtSCTuNgay.Value = DateAdd(DateInterval.Day, 1, txtNgay.Value)
            txtSCDenNgay.Value = DateAdd(DateInterval.Day, CInt(txtSCSoNgay.Text), txtNgay.Value)

            ' Stores the defaults as each control's ValueOld.
            txtSCGio.ValueOld = txtSCGio.Value
            txtSCTuNgay.ValueOld = txtSCTuNgay.Value
            txtSCDenNgay.ValueOld = txtSCDenNgay.Value
        End If
    End Sub

    Private Sub btnSCSaoChep_Click(sender As Object, e As EventArgs) Handles btnSCSaoChep.Click
        If ucHC.LrMaKCB = "" Then Exit Sub
        ' Copying is blocked while an add or edit is open.
        If bThem_ OrElse bSua_ Then Exit Sub


        ' An invalid copy time falls back to the time of the current entry.
        If Not txtSCGio.HopLe(False) Then txtSCGio.Text = txtNgay.LrGio
        If txtNgay.Text = "" Then Exit Sub

        Dim oRowV As DataRowView = dgvDS.CurrentRow.DataBoundItem
        Dim oRow As DataRow = oRowV.Row

        If oDtSaoChep_ Is Nothing OrElse oDtSaoChep_.Select("chon = 1").Count = 0 Then
            ThongBao.Hien(52265, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        Dim arrRowsChon As DataRow() = oDtSaoChep_.Select("chon = 1")

        'kiểm tra ngày bắt đầu và kết thúc không cách ngày hiện tại quá số ngày cho phép sao chép
        If (DateDiff(DateInterval.Day, ModLinhHel.Now(Nothing), txtSCTuNgay.Value) > iSoNgaySaoChep_ OrElse DateDiff(DateInterval.Day, ModLinhHel.Now(Nothing), txtSCDenNgay.Value) > (iSoNgaySaoChep_ + 1)) _
            OrElse DateDiff(DateInterval.Day, txtSCTuNgay.Value, txtSCDenNgay.Value) + 1 > iSoNgaySaoChep_ Then 'khoảng cách giữa 2 ngày <= iSoNgaySaoChep_
            ' With a limit of 7, a range from tomorrow to 7 days ahead passes: start 1 ≤ 7, end 7
            ' ≤ 8, span 7 ≤ 7.
            ThongBao.Hien(52266, iSoNgaySaoChep_)

            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.BenhAn, sTenQuyen_, ChucNang.THEM, "", True, sMaKK_, "", True) Then GoTo exit_
        If ThongBao.HienLap(52267, iSoLanHoiThaoTac_) = MsgBoxResult.Cancel Then GoTo exit_

        Dim sTrangThai As TrangThaiBenhNhan = Nothing
        Dim oRowTT As DataRow = Nothing

        For Each oRowChon As DataRow In oDtSaoChep_.Select("chon = 1")
            'check từng ngày
            If Not ucHC.NgayHopLe(CDate(oRowChon("ngay") & " " & txtSCGio.Text), LrMaDieuTri = 0, True, True, True, "") Then GoTo exit_
            If Not ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, CDate(oRowChon("ngay") & " " & txtSCGio.Text), ModHieuSys.ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, New ChucNang() {ChucNang.THEM}, sTrangThai, oRowTT) Then
                GoTo exit_
            End If
        Next

        ' The procedure gets the source row's id, the count of selected days, and one string built
        ' from their "ngay" values with the copy time appended, joined by "," and ";".
        Dim sAiLam As String = ModHieuHel.AiLam
        Dim sErrMsg As String = ""
        Dim arrRet As Object() = duLieuLamViec_.StoredExecReturn("spsaocheptheodoilm", sErrMsg, New String() {"thongbao1", "8", "thongbao2", "4000"},
                                      New Object() {"matheodoi", SqlDbType.Int, oRow("matheodoi"),
                                      "songay", SqlDbType.Int, arrRowsChon.Length,
                                      "ngaysc", SqlDbType.NVarChar, ModNoiTruHel.LayChuoiGiaTri(arrRowsChon, New String() {"ngay"}, " " & txtSCGio.Text, ",", ";", True),
                                      "ailam", SqlDbType.NVarChar, sAiLam,
                                      "maailam", SqlDbType.Int, iNguoiDungID_,
                                      "thongbao1", SqlDbType.Int, 0,
                                      "thongbao2", SqlDbType.NVarChar, ""})

        If sErrMsg <> "" Then
            ThongBao.Hien(53188, sErrMsg)
        ElseIf arrRet(0) <> 0 Then
            ThongBao.Hien(arrRet(0), arrRet(1))
        Else
            ThongBao.Hien(51003, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            ' On success the list is reloaded through the reload button.
            btnTaiLai.PerformClick()
        End If
exit_:
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnThietLap_PopupOpened(sender As Object, e As EventArgs) Handles btnThietLap.PopupOpened
        pnThietLap1.Enabled = True
        ' The panel is enabled while settings load, then left enabled only for bTaiKhoanPhanMem_;
        ' that final state also decides whether the handlers below redraw the chart.
        NapThietLap()
        pnThietLap1.Enabled = bTaiKhoanPhanMem_
    End Sub

    Private Sub txtTL1_Validated(sender As Object, e As EventArgs) Handles txtTLCaoDong.Validated, txtTLCoChu.Validated, txtTLCachTren.Validated, txtTLNhietDo.Validated, txtTLMach.Validated, txtTLSoCot.Validated, txtTLDongKyThem.Validated, txtTLCaoAnh.Validated
        ' Drawing settings redraw the preview from the first row, but not while loading, while the
        ' form is disposing, or when the panel is disabled.
        If (Not bDangNap_ AndAlso Me.Disposing = False) AndAlso pnThietLap1.Enabled Then
            oBitmap_ = VeBieuDo(0, oDtDS_)
        End If
    End Sub

    Private Sub cboTL1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTLMauMach.SelectionChangeCommitted
        If (Not bDangNap_ AndAlso Me.Disposing = False) AndAlso pnThietLap1.Enabled Then
            oBitmap_ = VeBieuDo(0, oDtDS_)
        End If
    End Sub

    Private Sub chkTL1_CheckedChanged(sender As Object, e As EventArgs) Handles chkTLDinhDangSo.CheckedChanged, chkTLCanDuoi.CheckedChanged, chkTLInTenDieuDuong.CheckedChanged
        If (Not bDangNap_ AndAlso Me.Disposing = False) AndAlso pnThietLap1.Enabled Then
            oBitmap_ = VeBieuDo(0, oDtDS_)
        End If
    End Sub

    ''' <summary>
    ''' These boxes hold the defaults btnThem copies into a new entry; they do not redraw the chart,
    ''' and each change is passed to SetDefCheckedMH.
    ''' </summary>
    Private Sub txtTL2_Validated(sender As Object, e As EventArgs) Handles txtTLDuyTri.Validated, txtTLTanCong.Validated, txtTLHeparin.Validated, txtTLDichLoc.Validated, txtTLMangLoc.Validated
        If Me.Disposing Then Exit Sub
        SetDefCheckedMH(sender)
    End Sub
    ''' <summary>
    ''' chkTLLayGiaTriCu decides whether btnThem keeps old values and chkTLInGhiChu whether notes
    ''' are printed; changes go to SetDefChecked.
    ''' </summary>
    Private Sub chkTL2_CheckedChanged(sender As Object, e As EventArgs) Handles chkTLLayGiaTriCu.CheckedChanged, chkTLInGhiChu.CheckedChanged

        If Me.Disposing Then Exit Sub
        SetDefChecked(sender, "")
    End Sub

End Class
