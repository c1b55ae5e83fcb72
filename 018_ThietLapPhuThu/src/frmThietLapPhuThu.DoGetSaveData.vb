' Loads one patient's charges and the filter lists around them, lets the user mark each charge as
' có phụ thu, không phụ thu or theo danh mục, and writes those marks back. DoGetData turns the
' nullable tlcophuthu of each charge into three Boolean columns that the grid and ThietLapCoPhuThu
' edit. DoSaveData re-reads the charges, refuses the save if any charge is gone or already has
' money collected, folds the flags back into tlcophuthu, then saves, logs, runs
' spcapnhattienphuthubn and recalculates. AdjustFilter turns the filter selections into the
' grouper's RowFilter, and _bFlgIgnore mutes those filter events while ReLoad repopulates the
' lists.
Imports CsPrirenorSys = LrSystemCore.ModPrirenorSys
Imports LrData = LrHelperCore.ModQuavoVia
Imports DevCore = LrSystemCore.ModSystem
Imports LrSystemCore
Imports LrHelperCore
Imports CsThietLap = LrSystemCore.ModThietLap
Imports CsThanhToan = LrHelperCore.ClsThanhToan
Imports LrSysDb = LrSystemCore.ModConnectData
Partial Public Class frmThietLapPhuThu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each bit of data loads one part. Any error sets msg and jumps to L0, which skips the final
    ''' assignment of _MaKCB and sMakcbLink, so a failed load leaves the previously loaded patient
    ''' as the current one.
    ''' </summary>
    Private Sub DoGetData(ByVal sMaKCB As String, Optional ByVal data As Datas = Datas.TatCa, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        ' The wait cursor is set only if none was showing, so a nested call leaves the caller's
        ' cursor alone. L0 restores the default cursor only when this call set it.
        Dim bWaitCursor As Boolean = CsPrirenorSys.IsWaitCursor()
        If Not bWaitCursor Then CsPrirenorSys.SetCursor(Cursors.WaitCursor)
        msg = ""

        ' The five filter lists are refreshed under the ChiPhiBN bit, so every charge reload also
        ' rebinds them.
        If LrSystemCore.ModEnumUlt.IsSetBitOf(Datas.ChiPhiBN, data) Then
            Dim tb As DataTable, txt As String
            ' Only entries whose maloaikk equals the Khoa kind are taken.
            tb = Me.DB.LayBangTheoTen(TbNames.DmKK, msg, "maloaikk = " & LrSystemCore.ModEnumUlt.IntVal(LrHelperCore.MaLoaiKKs.Khoa), False)
            If Not CsPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh muc khoa: " & msg
                GoTo L0
            Else
                ' The selection is saved as a string and reapplied after rebinding, so it survives
                ' a reload when the same keys still exist. If nothing is selected afterwards,
                ' everything is selected, which AdjustFilter treats as no filter.
                txt = mtsKhoa.SelectedString
                mtsKhoa.DataSource = tb
                mtsKhoa.SelectedString = txt
                If mtsKhoa.IsUnSelectedAll Then mtsKhoa.SelectAll()
            End If

            tb = Me.DB.StoredToDatatable("spgetdmphong", msg)
            If Not CsPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục phòng: " & msg
                GoTo L0
            Else
                txt = mtsPhong.SelectedString
                mtsPhong.DataSource = tb
                mtsPhong.SelectedString = txt
                If mtsPhong.IsUnSelectedAll Then mtsPhong.SelectAll()
            End If

            tb = Me.DB.StoredToDatatable("spgetdmdonnguyen", msg)
            ' The flag is computed before the error check, so it ends up True only when the query
            ' succeeded and returned at least one row.
            _bFlgSdDonEvrofen = CsPrirenorSys.IsNullOrEmpty(msg) AndAlso Not (tb Is Nothing OrElse tb.Rows.Count <= 0)
            If Not CsPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục đơn nguyên: " & msg
                GoTo L0
            Else
                txt = mtsDonEvrofen.SelectedString
                mtsDonEvrofen.DataSource = tb
                mtsDonEvrofen.SelectedString = txt
                If mtsDonEvrofen.IsUnSelectedAll Then mtsDonEvrofen.SelectAll()
            End If

            tb = Me.DB.LayBangTheoTen(TbNames.DmKhoan, msg)
            If Not CsPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục khoản: " & msg
                GoTo L0
            Else
                txt = mtsKhoan.SelectedString
                mtsKhoan.DataSource = tb
                mtsKhoan.SelectedString = txt
                If mtsKhoan.IsUnSelectedAll Then mtsKhoan.SelectAll()
            End If

            tb = Me.DB.LayBangTheoTen(TbNames.DmLoaiDichVu, msg)
            If Not CsPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục loại dịch vụ: " & msg
                GoTo L0
            Else
                txt = mtsLoaiDichVu.SelectedString
                mtsLoaiDichVu.DataSource = tb
                mtsLoaiDichVu.SelectedString = txt
                If mtsLoaiDichVu.IsUnSelectedAll Then mtsLoaiDichVu.SelectAll()
            End If
        End If
        If Not ((data And Datas.TrangThaiBN) = 0) Then
            Me.StInfo.SetMaKCB(sMaKCB, LrHelperCore.LayTrangThaiBNOptions.TatCa, msg)
            If Not CsPrirenorSys.IsNullOrEmpty(msg) Then GoTo L0
            ' From here on, sMaKCB holds StInfo.MaKCB rather than the argument, and the later
            ' steps and _MaKCB use that value.
            sMaKCB = Me.StInfo.MaKCB
            Me.AccessFlag = Global.LrHelperCore.AccessFlags.Edit
        End If

        If Not ((data And Datas.ThongTinHC) = 0) Then
            ' A result other than True jumps to L0 without setting msg. The caller then sees no
            ' error, but _MaKCB is left unchanged.
            If Not (True = uctHanhChinh.NapBenhNhan(sMaKCB)) Then GoTo L0
        End If

        If Not ((data And Datas.ChiPhiBN) = 0) Then
            Dim A As New DataGridViewCellEventArgs(If(Me.dtgChiPhi.CurrentCell Is Nothing, -1, Me.dtgChiPhi.CurrentCell.ColumnIndex), If(Me.dtgChiPhi.CurrentCell Is Nothing, -1, Me.dtgChiPhi.CurrentCell.RowIndex))

            ' Charges come through duLieuLamViec_, with makcb passed as an NVarChar parameter.
            _tbChiPhiBN = LrSysDb.duLieuLamViec_.StoredToDatatable("spgetchiphibn", msg, "makcb", SqlDbType.NVarChar, sMaKCB)

            If Not CsPrirenorSys.IsNullOrEmpty(msg) OrElse _tbChiPhiBN Is Nothing Then
                msg = "Lỗi khi nạp chi phí của bệnh nhân: " & CsPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo L0
            End If

            ' Distinct (mathanhtoan, sophieu, ngay) triples give one row per receipt for the
            ' txtSoPhieu list. The same sophieu with two different ngay values yields two rows.
            _tbDsPhieu = If(_tbChiPhiBN IsNot Nothing, New DataView(_tbChiPhiBN).ToTable(True, New String() {"mathanhtoan", "sophieu", "ngay"}), Nothing)

            Dim Col As DataColumn
            Col = New DataColumn("stcophuthu", GetType(Boolean))
            Col.DefaultValue = False : _tbChiPhiBN.Columns.Add(Col)
            Col = New DataColumn("stkhongphuthu", GetType(Boolean))
            Col.DefaultValue = False : _tbChiPhiBN.Columns.Add(Col)
            Col = New DataColumn("stphuthutheodm", GetType(Boolean))
            Col.DefaultValue = False : _tbChiPhiBN.Columns.Add(Col)
            ' tlcophuthu DBNull maps to theo danh mục, True to có phụ thu, and False to không phụ
            ' thu. Exactly one of the three flags is True per row, and DoSaveData reverses this
            ' mapping.
            For Each row As DataRow In _tbChiPhiBN.Rows
                If CsPrirenorSys.IsDBNull(row("tlcophuthu")) Then
                    row("stcophuthu") = False : row("stkhongphuthu") = False : row("stphuthutheodm") = True
                Else
                    row("stcophuthu") = row("tlcophuthu")
                    row("stkhongphuthu") = Not CType(row("tlcophuthu"), Boolean)
                    row("stphuthutheodm") = False
                End If
            Next

            ' Saves the receipt currently chosen, or 0 if none, so it can be reselected after the
            ' list is rebound.
            SrcChiPhi = _tbChiPhiBN : Dim mathanhtoan As Integer = CsPrirenorSys.IsNullOrEmpty(txtSoPhieu.SelectedValue, 0)
            If _tbDsPhieu IsNot Nothing Then
                Col = New DataColumn("txtsophieu", GetType(String)) : _tbDsPhieu.Columns.Add(Col)
                For Each Row As DataRow In _tbDsPhieu.Rows
                    ' The display text is sophieu followed by ngay as dd/MM/yyyy in parentheses.
                    Row("txtsophieu") = Row("sophieu").ToString & " (" & CType(Row("ngay"), Date).ToString("dd/MM/yyyy") & ")"
                Next
            End If

            ' A "Xem tất cả" entry with mathanhtoan 0 is placed first. It is the fallback when the
            ' earlier choice no longer exists.
            Dim nrow As DataRow = _tbDsPhieu.NewRow
            nrow("mathanhtoan") = 0
            nrow("sophieu") = "Xem tất cả"
            nrow("txtsophieu") = "Xem tất cả"
            _tbDsPhieu.Rows.InsertAt(nrow, 0)

            txtSoPhieu.DataSource = _tbDsPhieu : txtSoPhieu.SelectedValue = mathanhtoan

            Dim mathanhtoan1 As String = CsPrirenorSys.IsNullOrEmpty(txtSoPhieu.SelectedValue, "") : Dim mathanhtoan_ As Integer = Nothing
            ' When the saved receipt is absent from the new list, SelectedValue does not parse as
            ' an integer, and the selection falls back to 0, the "Xem tất cả" row.
            If Not Integer.TryParse(mathanhtoan1, mathanhtoan_) Then txtSoPhieu.SelectedValue = 0
        End If
        '******************************************************************************
        _MaKCB = sMaKCB : DevCore.sMakcbLink = _MaKCB
L0:     If Not bWaitCursor Then CsPrirenorSys.SetCursor(Cursors.Default)
    End Sub


    ''' <summary>
    ''' Returns True when msg is empty at the end. Early jumps to L0 also skip setting
    ''' _oDialogResult.
    ''' </summary>
    Private Function DoSaveData(Optional ByRef msg As String = "") As Boolean
        Dim bWaitCursor As Boolean = CsPrirenorSys.IsWaitCursor()
        If Not bWaitCursor Then CsPrirenorSys.SetCursor(Cursors.WaitCursor)

        ' The charges are read fresh from the database instead of reusing the grid table, so the
        ' checks below see the current state and the write goes to up-to-date rows.
        _tbChiPhiBNTt = LrSysDb.duLieuLamViec_.StoredToDatatable("spgetchiphibntinhtien", msg, "makcb", SqlDbType.NVarChar, MaKCB)

        If Not CsPrirenorSys.IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp lại chi phí của bệnh nhân: " & msg : GoTo L0
        End If

        ' Select() with no filter takes every row of the table, including rows hidden by the grid
        ' filter; the grouper's header rows are no charges.
        Dim rowTls As DataRow() = SrcChiPhi.Select().Where(Function(r) Not grgNhom.IsGroupHeader(r)).ToArray()
        ' With no charge rows, nothing is written, yet the dialog result still becomes Yes and the
        ' function returns True.
        If rowTls.Count > 0 Then
            ' Charges whose mathanhtoanct no longer exists abort the whole save. Nothing is
            ' written and the missing pelrimex are listed one per line. A missing column compares as
            ' -1.
            Dim rows As DataRow() = rowTls.Where(Function(i) _tbChiPhiBNTt.Select().FirstOrDefault(Function(j) CDbl(IIf(j.Table.Columns.Contains("mathanhtoanct"), j("mathanhtoanct"), -1)) = CDbl(IIf(i.Table.Columns.Contains("mathanhtoanct"), i("mathanhtoanct"), -1))) Is Nothing).ToArray()
            If rows.Count > 0 Then
                msg = "Các chi phí sau không tồn tại hoặc đã bị xóa:"
                msg &= CsPrirenorSys.StrJoin(rows.ToList().Select(Function(row) row("mathanhtoanct").ToString()).ToArray(), "", vbNewLine)
                GoTo L0
            Else
                ' Second check, run against the fresh rows because money may have been collected
                ' since loading. For each charge, dathu of its matching fresh row goes through
                ' SmartConvert, with False as the fallback and a test of greater than zero. For
                ' example, dathu 0 passes and 50000 blocks the save.
                Dim lists As DataRow() = rowTls.Where(Function(i) CsPrirenorSys.SmartConvert((From r In _tbChiPhiBNTt.Select() Where CDbl(IIf(r.Table.Columns.Contains("mathanhtoanct"), r("mathanhtoanct"), -1)) = CDbl(IIf(i.Table.Columns.Contains("mathanhtoanct"), i("mathanhtoanct"), -1))).FirstOrDefault()("dathu"), False, Function(X) Do_CType(X, GetType(Double)) > 0)).ToArray
                If lists.Count > 0 Then
                    msg = "Các chi phí sau đã phát sinh tiền thu:"
                    msg &= CsPrirenorSys.StrJoin(lists.ToList().Select(Function(row) row("mathanhtoanct").ToString()).ToArray(), "", vbNewLine)
                    GoTo L0
                End If
            End If

            ' Every charge row, changed or not, has tlcophuthu rewritten. The first check already
            ' guaranteed a matching fresh row, found by mathanhtoanct compared as Double.
            For Each row In rowTls
                Dim thisRow As DataRow = (From r As DataRow In _tbChiPhiBNTt.Rows Where CDbl(IIf(r.Table.Columns.Contains("mathanhtoanct"), r("mathanhtoanct"), -1)) = CDbl(IIf(row.Table.Columns.Contains("mathanhtoanct"), row("mathanhtoanct"), -1))).FirstOrDefault()
                ' This reverses the load mapping. stphuthutheodm True becomes DBNull, and
                ' otherwise stcophuthu is stored. stkhongphuthu is never read, because the three
                ' flags are kept mutually exclusive.
                thisRow("tlcophuthu") = If(CBool(row("stphuthutheodm")), DBNull.Value, row("stcophuthu"))
            Next

            ' The user-log entry below is written whatever CNDatatable reports, and its last line
            ' records success or the error text.
            LrSysDb.duLieuLamViec_.CNDatatable(_tbChiPhiBNTt, TbNames.ThanhToanCt, msg)
            ' The log text holds MaKCB in braces twice, then the ids one per line, then the
            ' outcome.
            Dim TextLvt As String = "{" & MaKCB & "}Thiết lập tiền phụ thu cho bệnh nhân {" & MaKCB & "}:"
            TextLvt &= CsPrirenorSys.StrJoin(rowTls.ToList().Select(Function(row) row("mathanhtoanct").ToString()).ToArray(), "", vbNewLine)
            TextLvt &= vbNewLine & If(CsPrirenorSys.IsNullOrEmpty(msg), "thành công.", "lỗi: " & msg)
            LrData.LuuVetNguoiDung(LrSystemCore.DuLieuLV.ChinhSuaBN, TextLvt, KeyLuuVet)
            If Not CsPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi cập nhật thiết lập tiền phụ thu: " & msg : GoTo L0
            End If

            ' The pelrimex are joined as "12, 15, 20" for the stored procedure.
            Dim mathanhtoanct As String = CsPrirenorSys.StrJoin(rowTls.Select(Function(row) row("mathanhtoanct").ToString()).ToArray(), ", ")
            ' An error from this call stays in msg, so the function returns False. The
            ' recalculation below still runs, and the dialog result still becomes Yes.
            DB.StoredExec("spcapnhattienphuthubn", msg, "makcb", SqlDbType.NVarChar, MaKCB, "mathanhtoanct", SqlDbType.NVarChar, mathanhtoanct)

            Dim msg0 As String = ""
            ' Recalculation errors use their own msg0 and are shown directly, so they do not
            ' change the return value.
            CsThanhToan.TinhTienBN(MaKCB, LrHelperCore.TinhTienBNOptions.ExecAtLine, msg0)
            If Not CsPrirenorSys.IsNullOrEmpty(msg0) Then
                ErrorMessage(msg0)
            End If

        End If

        ' FormClosing copies this value to DialogResult.
        _oDialogResult = Windows.Forms.DialogResult.Yes
L0:     If Not bWaitCursor Then CsPrirenorSys.SetCursor()
        Return CsPrirenorSys.IsNullOrEmpty(msg)
    End Function
    ''' <summary>
    ''' Save, delete and print are enabled only when a patient is loaded. Number formats come from
    ''' the ModThietLap digit settings; for example, iDinhDangThanhTien_ 2 gives "N2", shown as
    ''' 1,234.50. The three choice columns become read-only in view mode.
    ''' </summary>
    Private Sub InitInterface()
        btnXoa.Enabled = Not CsPrirenorSys.IsNullOrEmpty(MaKCB)
        btnLuu.Enabled = Not CsPrirenorSys.IsNullOrEmpty(MaKCB)
        btnInPhieu.Enabled = Not CsPrirenorSys.IsNullOrEmpty(MaKCB)
        uctHanhChinh.ReadOnly = False

        dtcDonGia.DefaultCellStyle.Format = "N" & CType(CsThietLap.iDinhDangGia_, String)
        dtcSoLuong.DefaultCellStyle.Format = "N" & CType(CsThietLap.iDinhDangSoLuong_, String)
        dtcThanhTien.DefaultCellStyle.Format = "N" & CType(CsThietLap.iDinhDangThanhTien_, String)
        dtcTyLe.DefaultCellStyle.Format = "N0"
        dtcTienBN.DefaultCellStyle.Format = "N" & CType(CsThietLap.iDinhDangThanhTien_, String)
        dtcTienPhuThu.DefaultCellStyle.Format = "N" & CType(CsThietLap.iDinhDangThanhTien_, String)
        dtcTienDC.DefaultCellStyle.Format = "N" & CType(CsThietLap.iDinhDangThanhTien_, String)

        CsPrirenorSys.SetPropertySameValue("ReadOnly", IsViewMode, dtcCoPhuThu, dtcKhongCoPhuThu, dtcTheoDanhMuc)
    End Sub
    Private Overloads Sub SetAccessFlag(Optional ByVal val As LrHelperCore.AccessFlags = LrHelperCore.AccessFlags.ReadOnly)
        ' Sets the access flag, then reapplies InitInterface.
        AccessFlag = val : InitInterface()
    End Sub
    Private Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        LrSystemCore.ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Clearing _bFlgIgnore lets filter events resume even when the error came in the middle of
        ' a reload.
        If resetIgnoreFlag Then _bFlgIgnore = False
    End Sub
    ''' <summary>
    ''' _bFlgIgnore is held True during DoGetData so that rebinding the filter lists does not fire
    ''' AdjustFilter repeatedly. It is cleared afterwards only if this call set it, so an outer
    ''' reload keeps its own setting.
    ''' </summary>
    Protected Friend Function ReLoad(ByVal data As Datas) As Boolean
        Dim bFlgIgnore As Boolean = _bFlgIgnore
        If Not bFlgIgnore Then _bFlgIgnore = True

        Dim msg As String = "" : DoGetData(MaKCB, data, , msg)
        If Not bFlgIgnore Then _bFlgIgnore = False
        If Not CsPrirenorSys.IsNullOrEmpty(msg) Then
            ErrorMessage(msg)
        End If

        InitInterface()
        Return CsPrirenorSys.IsNullOrEmpty(msg)
    End Function
    Private Function ChkCoTheThaoTac(ByVal row As DataRow) As Boolean
        ' A row is editable only when it is not a group header and dathu is DBNull or converts to
        ' False. Any nonzero dathu locks it.
        Return Not grgNhom.IsGroupHeader(row) AndAlso Not CBool(CsPrirenorSys.IsDBNull(row("dathu"), False))
    End Function
    Private Function ValidateData(Optional ByRef msg As String = "") As Boolean
        Return CsPrirenorSys.IsNullOrEmpty(msg)
    End Function

    Private Sub AdjustInterface()

    End Sub

    ''' <summary>
    ''' Each list with some, but not all, items selected adds an IN clause, and the clauses are
    ''' joined with AND. If the Khoa selection string is "1,3" and receipt 7 is chosen, the result
    ''' is "makk IN (1,3) AND mathanhtoan = 7". An empty selection string becomes Int32.MinValue so
    ''' the clause remains valid.
    ''' </summary>
    Private Sub AdjustFilter()
        If SrcChiPhi Is Nothing Then Exit Sub

        Dim Str As String = ""
        If Not (mtsKhoa.IsSelectedAll OrElse mtsKhoa.IsUnSelectedAll) Then Str &= If(Str = "", "", " AND ") & "makk IN (" & CsPrirenorSys.IsNullOrEmpty(mtsKhoa.SelectedString, Int32.MinValue) & ")"
        If Not (mtsPhong.IsSelectedAll OrElse mtsPhong.IsUnSelectedAll) Then Str &= If(Str = "", "", " AND ") & "maphong IN (" & CsPrirenorSys.IsNullOrEmpty(mtsPhong.SelectedString, Int32.MinValue) & ")"
        If Not (mtsDonEvrofen.IsSelectedAll OrElse mtsDonEvrofen.IsUnSelectedAll) Then Str &= If(Str = "", "", " AND ") & "madonnguyen IN (" & CsPrirenorSys.IsNullOrEmpty(mtsDonEvrofen.SelectedString, Int32.MinValue) & ")"
        If Not (mtsKhoan.IsSelectedAll OrElse mtsKhoan.IsUnSelectedAll) Then Str &= If(Str = "", "", " AND ") & "makhoan IN (" & CsPrirenorSys.IsNullOrEmpty(mtsKhoan.SelectedString, Int32.MinValue) & ")"
        If Not (mtsLoaiDichVu.IsSelectedAll OrElse mtsLoaiDichVu.IsUnSelectedAll) Then Str &= If(Str = "", "", " AND ") & "maloaidichvu IN (" & CsPrirenorSys.IsNullOrEmpty(mtsLoaiDichVu.SelectedString, Int32.MinValue) & ")"
        If Not CsPrirenorSys.IsNullOrEmpty(txtSoPhieu.SelectedValue) Then Str &= If(Str = "", "", " AND ") & "mathanhtoan = " & txtSoPhieu.SelectedValue.ToString

        grgNhom.RowFilter = Str
    End Sub

    ''' <summary>
    ''' Sets exactly one of the three flags on each editable row and skips locked rows. Any tl other
    ''' than CoPhuThu or KhongPhuThu means theo danh mục. expCheck then updates its check state from
    ''' the grid.
    ''' </summary>
    Protected Sub ThietLapCoPhuThu(ByVal rows As DataRow(), ByVal tl As tlcophuthus)
        For Each row In rows
            If Not ChkCoTheThaoTac(row) Then
                Continue For
            End If

            Select Case tl
                Case tlcophuthus.CoPhuThu
                    row("stcophuthu") = True : row("stkhongphuthu") = False : row("stphuthutheodm") = False
                Case tlcophuthus.KhongPhuThu
                    row("stcophuthu") = False : row("stkhongphuthu") = True : row("stphuthutheodm") = False
                Case Else
                    row("stcophuthu") = False : row("stkhongphuthu") = False : row("stphuthutheodm") = True
            End Select

        Next
        expCheck.UpdateCheckState(Me.dtgChiPhi)
    End Sub

#Region "Control Event"
    Private Sub frmThietLapPhuThu_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Refresh()
        ' DoGetData stores each successfully loaded patient in sMakcbLink, so a form opened with
        ' no patient picks up the last one loaded.
        If CsPrirenorSys.IsNullOrEmpty(MaKCB) Then NapBenhNhan(DevCore.sMakcbLink)
        InitInterface()
        uctHanhChinh.SetFocus()
    End Sub

    Private Sub frmThietLapPhuThu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The stored result is passed on only when closing is not cancelled and a result was set.
        If Not e.Cancel AndAlso _oDialogResult <> Windows.Forms.DialogResult.None Then Me.DialogResult = _oDialogResult
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        ' Both Xem and Sua rights on VienPhi are required.
        If Not (CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso CheckQuyen(LoaiQuyen.VienPhi, QuyenCS, ChucNang.Sua, "", True, "", "", True)) Then Exit Sub
        Dim msg = ""
        If Luu(msg) Then
            LrSystemCore.ModMsgBox.MsgBox("Lưu thiết lập thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
            ErrorMessage(msg)
        End If
    End Sub

    Private Sub btnLoc_Click(sender As Object, e As EventArgs) Handles btnLoc.Click
        ' The list form is created once and reused, and it is recreated only after being disposed.
        ' Choosing a patient there loads it through NapBenhNhan.
        If _frmLocBN Is Nothing OrElse _frmLocBN.IsDisposed Then
            _frmLocBN = New DanhSachBN.frmDanhSachBn("DsCsThuTien") With {.MultiSelect = False}
            AddHandler _frmLocBN.MaKCBSelected, Sub(s, a) NapBenhNhan(a.MaKCB)
        End If
        If Not _frmLocBN.Visible Then _frmLocBN.Show(Me) Else _frmLocBN.Activate()
    End Sub

    Private Sub mtsKhoa_SelectedValueChanged(sender As Object, e As EventArgs) Handles mtsKhoa.SelectedValueChanged, mtsPhong.SelectedValueChanged,
        mtsDonEvrofen.SelectedValueChanged, mtsKhoan.SelectedValueChanged, mtsLoaiDichVu.SelectedValueChanged, txtSoPhieu.SelectedValueChanged
        ' One handler serves all six filter controls, and it is muted while _bFlgIgnore is set.
        If _bFlgIgnore Then Exit Sub
        AdjustFilter()
    End Sub

    Private Sub mnuNhom_Click(sender As Object, e As EventArgs) Handles KhôngNhómToolStripMenuItem.Click, TheoKhoảnToolStripMenuItem.Click,
        TheosốPhiếuToolStripMenuItem.Click, TheongàyToolStripMenuItem.Click
        For Each mnu In {KhôngNhómToolStripMenuItem, TheoKhoảnToolStripMenuItem, TheosốPhiếuToolStripMenuItem, TheongàyToolStripMenuItem}
            mnu.Checked = mnu Is sender
        Next
        ' For KhôngNhóm, GroupOn becomes empty, so no grouping is applied, while DisplayOn falls
        ' back to "ngay".
        grgNhom.DisplayOn = If(sender Is TheoKhoảnToolStripMenuItem, "tenkhoan", If(sender Is TheosốPhiếuToolStripMenuItem, "sophieu", "ngay"))
        grgNhom.GroupOn = If(sender Is TheoKhoảnToolStripMenuItem, "makhoan", If(sender Is TheosốPhiếuToolStripMenuItem, "mathanhtoan", If(sender Is TheongàyToolStripMenuItem, "ngay", "")))
    End Sub

    ''' <summary>All charges / the ones shown / the selected ones, set to có phụ thu, không phụ thu or theo danh mục by the parent menu.</summary>
    Private Sub mnuThietLapPhuThu_Click(sender As Object, e As EventArgs) Handles mnuCoChenhTatCa.Click, mnuCoChenhDangHT.Click, mnuCoChenhDangChon.Click,
        mnuKhongChenhTatCa.Click, mnuKhongChenhDangHT.Click, mnuKhongChenhDangChon.Click, mnuTheoDmTatCa.Click, mnuTheoDmDangHT.Click, mnuTheoDmDangChon.Click
        If SrcChiPhi Is Nothing OrElse IsViewMode Then Exit Sub
        Dim rows As DataRow()
        ' TatCa takes every row of the table regardless of the filter. DangHT takes only the rows
        ' visible through DefaultView. DangChon takes the distinct row indexes of the selected
        ' cells, kept within DefaultView's range.
        If sender Is mnuCoChenhTatCa OrElse sender Is mnuKhongChenhTatCa OrElse sender Is mnuTheoDmTatCa Then
            rows = SrcChiPhi.Select()
        ElseIf sender Is mnuCoChenhDangHT OrElse sender Is mnuKhongChenhDangHT OrElse sender Is mnuTheoDmDangHT Then
            rows = DefaultView.Cast(Of DataRowView).Select(Function(v) v.Row).ToArray()
        Else
            rows = dtgChiPhi.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct().Where(Function(i) i >= 0 AndAlso i < DefaultView.Count).Select(Function(i) DefaultView(i).Row).ToArray()
        End If
        ' The action follows the parent menu item, and anything outside mnuCoPhuThu and
        ' mnuKhongCoPhuThu means theo danh mục.
        Dim owner = CType(sender, ToolStripItem).OwnerItem
        ThietLapCoPhuThu(rows, If(owner Is mnuCoPhuThu, tlcophuthus.CoPhuThu, If(owner Is mnuKhongCoPhuThu, tlcophuthus.KhongPhuThu, tlcophuthus.TheoDanhMuc)))
    End Sub
#End Region

End Class
