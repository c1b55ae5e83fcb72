' Handles the events of this partial form: digital signing of the current header row, panel
' toggles, the quick-entry fields, dose validation, barcode lookup and saving the header when the
' order grid gains focus. The flags bDangNap_, bThem_ and bSua_ gate most handlers so they do
' nothing while data loads or a record is being edited. oDrDortalor_ is the current header row,
' and its "daky" column receives the signer order after signing. dgvYLenh_Enter sets
' bLuuDortalorLoi_ and ptbChanDoanSauDieuTri_Click reads it, so the save must run before the
' diagnosis dialog opens. Quick-entry changes end in KeNhanhNapThamSo, which reloads parameters
' after the khoan value changes.
Imports LrHelperCore

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------
    '--------------------------------------------------------------------------

    Private Sub ptbKySo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbKySo.Click
        ' Signing is refused while the form is loading or a header is being added or edited, so
        ' only a saved row can be signed.
        If bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        If oDrDortalor_ Is Nothing Then Exit Sub
        '------------------------------------------------------------------------------------------------------------------------
        If iCamKySoTruocNgayGio AndAlso IsDBNull(oDrDortalor_.Item("daky"), "").ToString = "" AndAlso txtNgay.Value > CDate(Now.ToString("dd/MM/yyyy HH:mm:ss")) Then
            MsgBox("Bạn đang thực hiện ký số trước ngày giờ y lệnh. Bạn không thể tiếp tục thực hiện được!")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        '------------------------------------------------------------------------------------------------------------------------
        ''----------------------------------------------------------------
        Dim oDrMauPhieu As DataRow = KySoMauPhieuTL(KySoPhieu.CHIDINHYLENH)
        ' The parameters come from the header row and the template's "cotma" column, and Nothing
        ' aborts signing.
        Dim oStThamSo() As Object = KySoKhoiTaoThamSo(oDrDortalor_, oDrMauPhieu.Item("cotma").ToString)
        If oStThamSo Is Nothing Then Exit Sub
        Dim oKySoKey As New LrHelperCore.KySoKey(oDrMauPhieu.Item("spky").ToString, oStThamSo)

        Dim sThuTuNguoi As String = ""
        ''----------------------------------------------------------------
        Dim bTrinhKy As Boolean = False
        ' bTrinhKy becomes True when spcheckdvtrinhky returns at least one row for this
        ' mathanhtoan, and it is passed to KySoXML.
        Dim dtThuoc As DataTable = duLieuLamViec_.StoredToDatatable("spcheckdvtrinhky", , _
                                                                            "mathanhtoan", SqlDbType.BigInt, oDrDortalor_.Item("mathanhtoan"))
        If Not dtThuoc Is Nothing AndAlso dtThuoc.Rows.Count > 0 Then
            bTrinhKy = True
        End If
        Dim dtThuocct As DataTable = duLieuLamViec_.LayBangTheoTen("thanhtoanct", , "mathanhtoan=" & oDrDortalor_("mathanhtoan"))
        ' iIdPhieu starts at 3 and is replaced below only when an item matches a per-item
        ' override.
        Dim iIdPhieu As Integer = 3 'Vi chua yeu cau ky so bang
        ' The query loads kyso_mahh rows for form 3 or for any template whose idphieugoc is 3.
        Dim dtCheck As DataTable = duLieuLamViec_.LayBangTheoTen("kyso_mahh", , "idphieu=" & iIdPhieu & " or idphieu in (select idphieu from kyso_mauphieu where idphieugoc=" & iIdPhieu & ")")
        If dtCheck IsNot Nothing AndAlso dtCheck.Rows.Count > 0 Then
            ' The first dtCheck row, in table order, whose mahh matches any detail item wins, and
            ' GoTo leaves both loops. For example, if the rows are (A→7, B→9) and the items
            ' contain B and A, iIdPhieu becomes 7.
            For i As Integer = 0 To dtCheck.Rows.Count - 1
                For n As Integer = 0 To dtThuocct.Rows.Count - 1
                    If dtCheck.Rows(i)("mahh") = dtThuocct.Rows(n)("mahh") Then
                        iIdPhieu = dtCheck.Rows(i)("idphieu")
                        GoTo tieptucCheck
                    End If
                Next
            Next
        End If
tieptucCheck:
        ' With Ctrl held, KySoAiLam runs and the row is always updated. Otherwise KySoXML runs and
        ' the row is updated only when it returns True.
        If Control.ModifierKeys = Keys.Control Then

            ''----------------------------------------------------------------
            KySoAiLam(iIdPhieu, oKySoKey, sThuTuNguoi)
            oDrDortalor_.Item("daky") = sThuTuNguoi
            ' AcceptChanges marks the new "daky" value as unchanged, so the row does not appear as
            ' a pending edit.
            oDrDortalor_.AcceptChanges()
        Else
            ''----------------------------------------------------------------
            If KySoXML(iIdPhieu, ucHC.LrMaKCB, oKySoKey, sThuTuNguoi, bTrinhKy) Then
                oDrDortalor_.Item("daky") = sThuTuNguoi
                oDrDortalor_.AcceptChanges()
            End If
        End If

        ' The status icon is refreshed from sThuTuNguoi in both branches, including when KySoXML
        ' returned False.
        KySoTrangThai(ptbKySo, sThuTuNguoi)
    End Sub

    Private Sub ptbNghichDao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbNghichDao.Click
        ' Tag works as a toggle where 1 means pnMaNVP is showing. Each click swaps the visible
        ' panel and flips Tag.
        If ptbNghichDao.Tag = 1 Then
            pnMaNVP.Visible = False
            pnMaDD.Visible = True
            ptbNghichDao.Tag = 0
        Else
            pnMaNVP.Visible = True
            pnMaDD.Visible = False
            ptbNghichDao.Tag = 1
        End If
    End Sub

    Private Sub chkSauDieuTri_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSauDieuTri.CheckedChanged
        lblSauDieuTriSoNgay.Visible = chkSauDieuTri.Checked
        txtSauDieuTriSoNgay.Visible = chkSauDieuTri.Checked
        ptbChanDoanSauDieuTri.Visible = chkSauDieuTri.Checked
    End Sub

    ' True when the last header save started from dgvYLenh_Enter did not succeed.
    Private bLuuDortalorLoi_ As Boolean = False

    Private Sub ptbChanDoanSauDieuTri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbChanDoanSauDieuTri.Click
        ' Calls the grid Enter handler directly to save any pending header first. If that save
        ' failed, the diagnosis dialog is not opened.
        dgvYLenh_Enter(dgvYLenh, New System.EventArgs)
        If bLuuDortalorLoi_ Then Exit Sub
        Dim oForm As New LrHelperCore.frmNhapBenh(ChanDoan.BieuMauCongKhai, iMaKk_, ucHC.LrCT, ucHC.LrMaKCB, ucHC.LrDangDieuTri, iMaThanhToan_)
        oForm.ShowDialog()
    End Sub

    Private Sub txtSauDieuTriSoNgay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSauDieuTriSoNgay.ValueChanged
        If bDangNap_ Then Exit Sub
        ' Outside loading, any value below 1 is reset to 1.
        If txtSauDieuTriSoNgay.LrGiaTri < 1 Then txtSauDieuTriSoNgay.Text = 1
    End Sub

    Private Sub lblTieuDe_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTieuDe.DoubleClick
        ' The double-click is ignored while a header or a detail is being added or edited.
        If bThem_ OrElse bSua_ OrElse bThemCT_ OrElse bSuaCT_ Then
            Exit Sub
        End If

        If bTaiKhoanPhanMem_ Then
            ' Ctrl toggles quick-entry mode, stores it under "KeSieuNhanh" and the form name, then
            ' refreshes the controls and parameters. Shift toggles bLocDonEvrofen_ and shows its
            ' new value.
            If Control.ModifierKeys = Keys.Control Then

                bKeNhanh_ = Not bKeNhanh_
                pnKeNhanh.Visible = bKeNhanh_

                SetRegedit("KeSieuNhanh", Me.Name, bKeNhanh_)

                HienDieuKhien()
                KeNhanhNapThamSo()
            ElseIf Control.ModifierKeys = Keys.Shift Then
                bLocDonEvrofen_ = Not bLocDonEvrofen_
                ThongBao.Hien("bLocDonEvrofen_: " & bLocDonEvrofen_.ToString)
            End If
        End If
    End Sub

    Private Sub dgvYLenh_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvYLenh.RowEnter
        If bDangNap_ Then Exit Sub
        ' The context menu is cleared first and attached again only for a non-header row that
        ' GetCurrentRow resolves.
        dgvYLenh.ContextMenuStrip = Nothing
        If Not oGridGrouper.IsGroupHeader(e.RowIndex) Then
            Dim oRow = GetCurrentRow(dgvYLenh, e.RowIndex)
            If Not IsNothing(oRow) Then
                dgvYLenh.ContextMenuStrip = cmnKeThuocKemTheo
            End If
        End If
        If CheDoThietKe() Then Exit Sub
        ' If the row or column index is out of range or there is no current row, the quick-entry
        ' info is cleared by passing Nothing.
        If (e.RowIndex >= 0 AndAlso e.RowIndex < dgvYLenh.RowCount AndAlso _
            e.ColumnIndex >= 0 AndAlso e.ColumnIndex < dgvYLenh.ColumnCount AndAlso _
            dgvYLenh.CurrentRow IsNot Nothing) Then

            If dgvYLenh.CurrentRow.DataBoundItem Is Nothing Then
                KeNhanhHienThongTin(Nothing)
            Else
                Dim oDr As DataRow = CType(dgvYLenh.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                KeNhanhHienThongTin(oDr)
            End If
        Else
            KeNhanhHienThongTin(Nothing)
        End If

        ' In quick-entry mode with both boxes checked, the grid edit is committed and focus moves
        ' to the name box with its text selected.
        If bKeNhanh_ AndAlso chkKeThuoc.Checked AndAlso chkFocus.Checked Then
            dgvYLenh.EndEdit()
            Me.ActiveControl = txtNhanhTenHh
            txtNhanhTenHh.SelectAll()
        End If
    End Sub

    Private Sub txtNhanhMaHh_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtNhanhMaHh.ValueChanged, txtNhanhTenHh.ValueChanged
        If e.BanGhi IsNot Nothing Then
            ' The khoan is recomputed only when the Tag is empty or not in the item's makhoangop
            ' list. Wrapping both values in commas makes the match whole-item: Tag "2" is not
            ' found in ",12,21,".
            If txtNhanhMaKhoan.Tag.ToString = "" OrElse Not ("," & e.BanGhi("makhoangop").ToString & ",").Contains("," & txtNhanhMaKhoan.Tag.ToString & ",") Then

                Dim dr() As DataRow
                Dim sMaKhoan As String = ""
                ' makhoanmacdinh is used when it is non-empty, is in makhoangop, and exists in the
                ' khoan data. If it is missing from the data but the item's makhoan exists there,
                ' the first makhoangop entry is used. If neither exists, sMaKhoan stays "".
                If e.BanGhi("makhoanmacdinh").ToString <> "" AndAlso ("," & e.BanGhi("makhoangop").ToString & ",").Contains("," & e.BanGhi("makhoanmacdinh").ToString & ",") Then
                    dr = txtNhanhMaKhoan.LrDuLieu.Select("makhoan IN (" & e.BanGhi("makhoanmacdinh") & ")")
                    If dr.Length = 0 Then
                        dr = txtNhanhMaKhoan.LrDuLieu.Select("makhoan IN (" & e.BanGhi("makhoan") & ")")
                        If dr.Length <> 0 Then
                            sMaKhoan = e.BanGhi("makhoangop").ToString.Split(",")(0)
                        End If
                    Else
                        sMaKhoan = e.BanGhi("makhoanmacdinh").ToString
                    End If
                Else
                    sMaKhoan = e.BanGhi("makhoangop").ToString.Split(",")(0)
                End If

                ' With bKeSieuNhanhLocKhoan_ set, the computed khoan is written only when the Tag
                ' is empty.
                If Not bKeSieuNhanhLocKhoan_ OrElse txtNhanhMaKhoan.Tag.ToString = "" Then
                    txtNhanhMaKhoan.LrGiaTri = sMaKhoan
                End If

                KeNhanhNapThamSo()
            End If

            ' The morning dose is cleared, and the route is copied when chkCachDungChung is
            ' checked, if bTienTichMacDinhKeNhanh is set or sMaCoSoKCB is in the listed codes.
            ' Otherwise the morning dose defaults to 1.
            If bTienTichMacDinhKeNhanh OrElse ",15026,22044,34004,64020,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
                txtNhanhSang.Text = ""
                If chkCachDungChung.Checked Then
                    txtNhanhCachDungSang.Text = e.BanGhi("tenduongdung").ToString
                End If
            Else
                txtNhanhSang.Text = 1
            End If
        End If
    End Sub

    Private Sub txtNhanhMaKhoan_ValueChanged(ByVal sender As Object, ByVal e As LrSystemCore.LrTextBoxValueChangedEventArgs) Handles txtNhanhMaKhoan.ValueChanged
        KeNhanhNapThamSo()
    End Sub

    Private Sub ptbNhanhSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbNhanhThem.Click, ptbNhanhSua.Click
        ' One handler serves both buttons, and the argument is True only when ptbNhanhThem was
        ' clicked.
        KeNhanhThucHien(sender Is ptbNhanhThem)
    End Sub

    Private Sub txtNhanhSang_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNhanhChieu.Validating, txtNhanhTrua.Validating, txtNhanhSang.Validating
        Dim s As String = sender.Text
        ' Accepted values are empty text, a number, or "a/b" with numeric parts and a nonzero b.
        ' For example, "1/2" passes, while "1/0" and "abc" cancel validation and show message
        ' 53029.
        If Not IsNumeric(s) Then
            Dim aArr As String() = s.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
            If aArr.Length > 1 AndAlso IsNumeric(aArr(0)) AndAlso IsNumeric(aArr(1)) AndAlso CDec(aArr(1)) <> 0 Then
            Else
                If sender.Text <> "" Then
                    e.Cancel = True
                    ThongBao.Hien(53029)
                End If
            End If
        End If

    End Sub

    Private Sub dgvYLenh_BarcodeProcessCmdKey(sender As Object, e As LrDataGridView.BarcodeProcessEventArgs) Handles dgvYLenh.BarcodeProcessCmdKey
        ' Focus moves to ucHC before the patient for the scanned barcode is loaded.
        Me.ActiveControl = ucHC
        ucHC.NapBenhNhan(e.Barcode, 0, 0)
    End Sub

    Private Sub dgvYLenh_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvYLenh.Enter
        ' The flag is reset on each entry so that it reflects only this save attempt.
        bLuuDortalorLoi_ = False
        If bThem_ OrElse bSua_ Then
            ' After a successful save, the form selects the saved mathanhtoan and switches from
            ' add mode to edit mode.
            If LuuDortalor() Then
                cboSoPhieu.SelectedValue = iMaThanhToan_
                bThem_ = False
                bSua_ = True
                lblTrangThai.Text = _SUA_

                ' bDangNap_ is raised around ReapplySource so that handlers which check it skip
                ' work while the combo rebinds.
                bDangNap_ = True
                cboSoPhieu.ReapplySource(oDtDortalor_, iMaThanhToan_)
                bDangNap_ = False

                NutBam("221222224")
            Else
                ' On failure, the flag tells callers to stop, and focus returns to the active
                ' control with its text selected.
                bLuuDortalorLoi_ = True
                If Not IsNothing(Me.ActiveControl) Then FocusAndSelectAll(Me.ActiveControl)
            End If
        End If
    End Sub
End Class
