' Handles the header and detail-line editing of a stock issue voucher form. One shared handler
' marks the header dirty and turns on save. When the voucher type changes and signing is in use,
' it also rebinds the receiver and deliverer lookups. Leaving the header panel saves the header
' and opens the detail grid for new rows. Grid events share the flags bEditCT_, bNewCT_,
' bCancelFlag_ and bIgnoreFlag_. RowValidating checks required cells, negative quantities, two
' stock balances and the amount calculation before a row may commit, and each rejection cancels
' the event and sets bCancelFlag_.
Imports LrEnums
Imports LrSystemCore
Imports LrConnectData
Imports LrHelperCore
Imports LrQuyen.ModPublicPermission
Imports LrThietLap.ModPublicConfig


Partial Public Class frmXuatKho
    Inherits System.Windows.Forms.Form

#Region "DINH NGHIA BIEN MUC FORM LEVEL"
#End Region

    ''' <summary>
    ''' Every header input routes here. Lookup rebinding happens only when the sender is
    ''' txtloaiphieu and iSuDungKySo_ is above zero. The dirty marking at the end applies to every
    ''' sender.
    ''' </summary>
    Private Sub txtNoiDung_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnguoinhan.TextChanged, txtnguoigiao.TextChanged, _
txtKhoNhap.TextChanged, ucdateNgayPhieu.ValueChanged, txtloaiphieu.TextChanged, txtmabpnmau.ValueChanged, txtsohoadontra.TextChanged, txtSoPhieuDTMau.TextChanged, _
txtghichu.TextChanged, txtnguonthuoc.TextChanged, txtDoiTuong.TextChanged, txtDonViGiao.TextChanged, txtBoPhanNhan.TextChanged, txtDiaDiem.TextChanged, txtNoiDung.TextChanged

        If sender Is txtloaiphieu And iSuDungKySo_ > 0 Then
            ' The Contains check keeps a record table without a "kyso" column from throwing. When
            ' the type's "kyso" is true, both person fields become closed lookups over the staff
            ' list (LrNhapTuDo False, manv as the stored value). Otherwise they become free-text
            ' lookups over name lists that are reloaded on each such change.
            If txtloaiphieu.LrBanGhi.Table.Columns.Contains("kyso") AndAlso txtloaiphieu.LrBanGhi("kyso") Then
                With txtnguoinhan
                    .LrCauLenhNguon = "getdmnhanvien"
                    .LrDinhDangTieuDe = "manv|H=Mã|W=45;tennv|H=Tên nv|W=FILL;"
                    .LrCotHienThi = "tennv"
                    .LrCotGiaTri = "manv"
                    .LrCotTimKiem = "manv,tennv"
                    .LrCotTimKiemEn = "tennv"
                    .LrNhapTuDo = False
                    .LrXoDeChon = True
                    .LrTuDongLaynguon = True
                    ' The staff table is assigned only when already loaded; if it is Nothing,
                    ' LrDuLieu keeps whatever it held before.
                    If Not IsNothing(dtDmnhanvien_) Then
                        .LrDuLieu = dtDmnhanvien_
                    End If
                End With
                With txtnguoigiao
                    .LrCauLenhNguon = "getdmnhanvien"
                    .LrDinhDangTieuDe = "manv|H=Mã|W=45;tennv|H=Tên nv|W=FILL;"
                    .LrCotHienThi = "tennv"
                    .LrCotGiaTri = "manv"
                    .LrCotTimKiem = "manv,tennv"
                    .LrCotTimKiemEn = "tennv"
                    .LrNhapTuDo = False
                    .LrXoDeChon = True
                    .LrTuDongLaynguon = True
                    If Not IsNothing(dtDmnhanvien_) Then
                        .LrDuLieu = dtDmnhanvien_
                    End If
                End With
            Else
                ' A failed load shows message 7000 with the error text and exits before any
                ' binding. The close is queued with BeginInvoke, so it runs after this change
                ' event has finished rather than inside it.
                dtdmnguoinhan_ = duLieuLamViec_.StoredToDatatable("[getdmduocnguoinhan]", sErrMsg_)
                If IsNothing(dtdmnguoinhan_) Then
                    ThongBao.Hien(7000, sErrMsg_)
                    BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                    Exit Sub
                End If
                With txtnguoinhan
                    .LrCauLenhNguon = "getdmduocnguoinhan"
                    .LrDinhDangTieuDe = "nguoinhan|H=Người nhận|W=FILL"
                    .LrCotHienThi = "nguoinhan"
                    .LrCotGiaTri = "nguoinhan"
                    .LrCotTimKiem = "nguoinhan"
                    .LrCotTimKiemEn = "nguoinhan"
                    .LrNhapTuDo = True
                    .LrXoDeChon = False
                    .LrTuDongLaynguon = True
                    If Not IsNothing(dtdmnguoinhan_) Then
                        .LrDuLieu = dtdmnguoinhan_
                    End If
                End With
                ' Same failure handling as the receiver list. If this load fails, txtnguoinhan has
                ' already been rebound while txtnguoigiao keeps its old settings.
                dtdmnguoigiao_ = duLieuLamViec_.StoredToDatatable("[getdmduocnguoigiao]", sErrMsg_)
                If IsNothing(dtdmnguoigiao_) Then
                    ThongBao.Hien(7000, sErrMsg_)
                    BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                    Exit Sub
                End If
                With txtnguoigiao
                    .LrCauLenhNguon = "getdmduocnguoigiao"
                    .LrDinhDangTieuDe = "nguoigiao|H=Người giao|W=FILL"
                    .LrCotHienThi = "nguoigiao"
                    .LrCotGiaTri = "nguoigiao"
                    .LrCotTimKiem = "nguoigiao"
                    .LrCotTimKiemEn = "nguoigiao"
                    .LrNhapTuDo = True
                    .LrXoDeChon = False
                    .LrTuDongLaynguon = True
                    If Not IsNothing(dtdmnguoigiao_) Then
                        .LrDuLieu = dtdmnguoigiao_
                    End If
                End With
            End If
        End If
        ' Nothing is marked dirty when no voucher list is loaded, while programmatic updates run
        ' under bIgnoreFlag_, or when the date changes while btnSuaNgay.Tag is True. In that last
        ' case the date is being changed through the separate date-edit path.
        If IsNothing(dtDSPhieu_) OrElse bIgnoreFlag_ OrElse (sender Is ucdateNgayPhieu AndAlso Not IsNothing(btnSuaNgay.Tag) AndAlso CBool(btnSuaNgay.Tag)) Then Exit Sub
        bEditCP_ = True
        btnLuu.Enabled = True
    End Sub

    ''' <summary>
    ''' sErrMsg_ is cleared first so a message left from an earlier call cannot send focus to
    ''' txtKhoNhap. Focus moves there only when HuyThaotac returns True and has left a message.
    ''' </summary>
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        sErrMsg_ = ""
        If HuyThaotac(sErrMsg_) Then
            If sErrMsg_.Length > 0 Then txtKhoNhap.Focus()
        End If
    End Sub

    Private Sub txtKhoNhap_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKhoNhap.Validated
    End Sub

    ''' <summary>
    ''' This is skipped when focus went to save or exit, so those buttons handle the pending header
    ''' themselves. A dirty header must save through LuuDortalorPhieu before the grid opens; on
    ''' failure the grid columns stay as they were.
    ''' </summary>
    Private Sub panDortalorPhieu_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles panDortalorPhieu.Validated
        If Me.ActiveControl Is btnLuu OrElse Me.ActiveControl Is btnThoat Then Exit Sub
        If bEditCP_ Then
            If Not LuuDortalorPhieu(sErrMsg_) Then Exit Sub
            labStatus.Text = "Đang sửa phiếu..."
            ' After a successful save, the code, name and quantity columns are made editable and
            ' file import is enabled. If a header row exists, the cursor is placed in the code
            ' cell of the new-row line so entry can start at once.
            lanreNixReadOnlyDgvc(dgvChiTietPhieu, False, dgvChiTietPhieu.Columns("dgvcmaview"), dgvChiTietPhieu.Columns("dgvctenhh"), dgvChiTietPhieu.Columns("dgvcsoluong"))
            lnkNhapTuFile.Enabled = True
            If Not IsNothing(oDrDortalorPhieu_) Then
                dgvChiTietPhieu.AllowUserToAddRows = True
                Me.ActiveControl = dgvChiTietPhieu
                dgvChiTietPhieu.CurrentCell = dgvChiTietPhieu.Rows(dgvChiTietPhieu.NewRowIndex).Cells("dgvcmaview")
            End If
        End If
    End Sub

    ''' <summary>
    ''' While editing a voucher with no pending detail change, the item code and name are editable
    ''' only on the new row. Existing lines can then change quantity but not which item they hold.
    ''' </summary>
    Private Sub dgvChiTietPhieu_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChiTietPhieu.CellEnter
        If Not bIgnoreFlag_ AndAlso Not IsNothing(oDrDortalorPhieu_) AndAlso Not bCancelFlag_ Then
            If bEdit_ AndAlso Not bEditCT_ Then
                If Not IsNothing(dgvChiTietPhieu.Columns("dgvcmaview")) Then
                    dgvChiTietPhieu.Rows(e.RowIndex).Cells("dgvcmaview").ReadOnly = Not dgvChiTietPhieu.Rows(e.RowIndex).IsNewRow
                End If
                If Not IsNothing(dgvChiTietPhieu.Columns("dgvctenhh")) Then
                    dgvChiTietPhieu.Rows(e.RowIndex).Cells("dgvctenhh").ReadOnly = Not dgvChiTietPhieu.Rows(e.RowIndex).IsNewRow
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first keystroke in any cell marks the details dirty and enables save. It also clears
    ''' bCancelFlag_, so the cell-enter logic and later validation run again after an earlier
    ''' rejected row.
    ''' </summary>
    Private Sub dgvChiTietPhieu_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvChiTietPhieu.CurrentCellDirtyStateChanged
        If dgvChiTietPhieu.IsCurrentCellDirty Then
            bEditCT_ = True
            bCancelFlag_ = False
            btnLuu.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' bNewCT_ tells RowValidating that this line has no saved quantity to credit back. A new bound
    ''' row defaults its quantity to 1.
    ''' </summary>
    Private Sub dgvChiTietPhieu_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvChiTietPhieu.UserAddedRow
        bNewCT_ = True
        If Not IsNothing(dgvChiTietPhieu.CurrentRow) AndAlso Not IsNothing(dgvChiTietPhieu.CurrentRow.DataBoundItem) Then
            With CType(dgvChiTietPhieu.CurrentRow.DataBoundItem, DataRowView).Row
                .Item("soluong") = 1
            End With
        End If
    End Sub

    Private Sub dgvChiTietPhieu_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvChiTietPhieu.CellValidating
        ' Validation runs only for committed rows with pending detail edits, outside programmatic
        ' updates, and not when the user is leaving through the exit button.
        If (Not dgvChiTietPhieu.CurrentRow.IsNewRow AndAlso bEditCT_ AndAlso Not bIgnoreFlag_) AndAlso Not Me.ActiveControl Is btnThoat Then
            ' While the item search or the dgvLookUp popup is still open on the code or name
            ' column, the cell keeps focus. This forces the user to pick from the list before
            ' moving on.
            If grslaytienichthuoc.OnSearching Then
                DgvFilterText.SelectAll()
                e.Cancel = True
                Exit Sub
            End If
            With dgvChiTietPhieu.Rows(e.RowIndex).Cells(e.ColumnIndex)
                Select Case e.ColumnIndex
                    Case dgvChiTietPhieu.Columns("dgvcmaview").Index
                        If dgvLookUp.Visible Then
                            DgvFilterText.SelectAll()
                            e.Cancel = True
                            Exit Sub
                        Else
                            .ErrorText = ""
                        End If
                    Case dgvChiTietPhieu.Columns("dgvctenhh").Index
                        If dgvLookUp.Visible Then
                            DgvFilterText.SelectAll()
                            e.Cancel = True
                            Exit Sub
                        Else
                            .ErrorText = ""
                        End If
                End Select
            End With
            bCancelFlag_ = False
            bIgnoreFlag_ = False
        End If
    End Sub

    Private Sub dgvChiTietPhieu_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvChiTietPhieu.RowValidating
        ' Same entry guard as cell validation. Checks run in a fixed order and stop at the first
        ' failure, so the later stock queries run only for rows with all required cells and a
        ' non-negative quantity.
        If (Not dgvChiTietPhieu.CurrentRow.IsNewRow AndAlso bEditCT_ AndAlso Not bIgnoreFlag_) AndAlso Not Me.ActiveControl Is btnThoat Then
            Dim oDGVR As DataGridViewRow = dgvChiTietPhieu.CurrentRow, oDR As DataRow = CType(dgvChiTietPhieu.CurrentRow.DataBoundItem, DataRowView).Row
            Dim sErrorFields As String = ""


            If oDGVR Is Nothing Then Exit Sub

            ' Each blank required cell appends its column name and "/". For example, blank code
            ' and price give "dgvcmaview/dgvcdongia/". Split then yields three parts with an empty
            ' last one, so the loop to Length-2 lists two header texts, and the cursor goes to the
            ' first missing cell.
            If String.IsNullOrEmpty(oDGVR.Cells("dgvcmaview").FormattedValue.ToString.Trim) Then sErrorFields &= "dgvcmaview/"
            If String.IsNullOrEmpty(oDGVR.Cells("dgvctenhh").FormattedValue) Then sErrorFields &= "dgvctenhh/"
            If String.IsNullOrEmpty(oDGVR.Cells("dgvcsoluong").FormattedValue.ToString.Trim) Then sErrorFields &= "dgvcsoluong/"
            If String.IsNullOrEmpty(oDGVR.Cells("dgvcdongia").FormattedValue.ToString.Trim) Then sErrorFields &= "dgvcdongia/"

            If sErrorFields <> "" Then
                sErrMsg_ = ""
                Dim iFieldIndexs() As String = sErrorFields.Split("/")
                For i As Integer = 0 To iFieldIndexs.Length - 2
                    If i > 0 Then sErrMsg_ &= ", "
                    sErrMsg_ &= dgvChiTietPhieu.Columns(iFieldIndexs(i)).HeaderText
                Next
                dgvChiTietPhieu.CurrentCell = dgvChiTietPhieu.Rows(oDGVR.Index).Cells(iFieldIndexs(0))

                ThongBao.Hien(71601, sErrMsg_)
            Else
                ' A negative quantity is blocked outright with 71407 for ordinary accounts. When
                ' bTaiKhoanPhanMem_ is set, prompt 71408 is shown instead, and the row is held
                ' only if it returns Cancel.
                If CDec(oDGVR.Cells("dgvcsoluong").FormattedValue) < 0 Then
                    If bTaiKhoanPhanMem_ Then
                        If ThongBao.Hien(71408, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) = MsgBoxResult.Cancel Then
                            dgvChiTietPhieu.CurrentCell = dgvChiTietPhieu.Rows(oDGVR.Index).Cells("dgvcsoluong")
                            DgvFilterText.SelectAll()
                            e.Cancel = True
                            bCancelFlag_ = True
                            Exit Sub
                        End If
                    Else
                        dgvChiTietPhieu.CurrentCell = dgvChiTietPhieu.Rows(oDGVR.Index).Cells("dgvcsoluong")

                        ThongBao.Hien(71407, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                        DgvFilterText.SelectAll()
                        e.Cancel = True
                        bCancelFlag_ = True
                        Exit Sub
                    End If
                End If
                'kiem tra so luong xuat va so luong trong kho
                Dim oDtCheckSoLuong As Object
                Dim mattthau_ As Object = DBNull.Value
                ' The tender key is sent only when the item is marked bnhieusize = 1 in
                ' dtdmthuocvattu_ and the detail table has a mattthau column; otherwise DBNull
                ' goes to both stock procedures. The filter builds the mahh condition by
                ' concatenating the row value.
                If dtdmthuocvattu_.Select("mahh = " & oDR("mahh") & " AND bnhieusize = 1").Length > 0 AndAlso dtPhieuChiTiet_.Columns.Contains("mattthau") Then
                    mattthau_ = oDR("mattthau")
                End If

                ' This is the first balance check, for the item, lot, expiry, price and store at
                ' the voucher date. The string array names tonkho as the value returned in element
                ' 0. The return-invoice key is passed along from the header.
                oDtCheckSoLuong = duLieuLamViec_.StoredExecReturn("[spgetsltonthucquydoi]", sErrMsg_ _
                                                                  , New String() {"tonkho", "8"} _
                                                                  , "mahh", SqlDbType.Int, oDGVR.Cells("dgvcmahh").Value _
                                                                  , "ngay", SqlDbType.DateTime, oDrDortalorPhieu_("ngay") _
                                                                  , "losx", SqlDbType.NVarChar, oDGVR.Cells("dgvclosx").Value _
                                                                  , "handung", SqlDbType.NVarChar, oDGVR.Cells("dgvchandung").Value _
                                                                  , "dongia", SqlDbType.Decimal, oDGVR.Cells("dgvcdongia").Value _
                                                                  , "makk", SqlDbType.Int, oDrDortalorPhieu_("makk") _
                                                                  , "tonkho", SqlDbType.Decimal, 0 _
                                                                  , "manxhoadontra", SqlDbType.Int, oDrDortalorPhieu_("manxhoadontra") _
                                                                  , "mattthau", SqlDbType.BigInt, mattthau_ _
                                                                  , "xuatdungsoluong", SqlDbType.Bit, True _
                                                                  )
                ' A missing result is treated as a query failure: message 71400 with the error
                ' text, and the row stays in edit.
                If IsNothing(oDtCheckSoLuong) OrElse IsNothing(oDtCheckSoLuong(0)) Then
                    ThongBao.Hien(71400, sErrMsg_)
                    DgvFilterText.SelectAll()
                    e.Cancel = True
                    bCancelFlag_ = True
                    Exit Sub
                End If
                'neu so luong xuat lon hon so luong trong kho
                If oDGVR.Cells("dgvcsoluong").Value > (oDtCheckSoLuong(0) + If(bNewCT_, 0D, CType(dgvChiTietPhieu.CurrentRow.DataBoundItem, DataRowView).Row(dgvChiTietPhieu.Columns("dgvcsoluong").DataPropertyName, DataRowVersion.Original))) Then
                    ThongBao.Hien(71402, oDGVR.Cells("dgvcmaview").Value & " - " & oDGVR.Cells("dgvctenhh").Value, lanreNixFormatNumber(oDtCheckSoLuong(0), iDinhDangSoLuong_, 0, False))
                    DgvFilterText.SelectAll()
                    e.Cancel = True
                    bCancelFlag_ = True
                    Exit Sub
                End If
                'neu so luong xuat trong phan quy doi bang hoac be hon so luong trong kho
                oDtCheckSoLuong = duLieuLamViec_.StoredExecReturn("[spgettonke]", sErrMsg_ _
                                                                  , New String() {"tonke", "8"} _
                                                                  , "mahh", SqlDbType.Int, oDGVR.Cells("dgvcmahh").Value _
                                                                  , "makk", SqlDbType.Int, oDrDortalorPhieu_("makk") _
                                                                  , "tonke", SqlDbType.Decimal, 0 _
                                                                  , "khongtinhton", SqlDbType.Bit, False _
                                                                  , "ngayapdung", SqlDbType.DateTime, Now _
                                                                  , "layhethan", SqlDbType.Bit, True _
                                                                  , "mattthau", SqlDbType.BigInt, mattthau_ _
                                                                  )
                If IsNothing(oDtCheckSoLuong) OrElse IsNothing(oDtCheckSoLuong(0)) Then
                    ThongBao.Hien(71400, sErrMsg_)
                    DgvFilterText.SelectAll()
                    e.Cancel = True
                    bCancelFlag_ = True
                    Exit Sub
                End If
                'neu so luong ton khong du de xuat
                If oDGVR.Cells("dgvcsoluong").Value > (oDtCheckSoLuong(0) + If(bNewCT_, 0D, CType(dgvChiTietPhieu.CurrentRow.DataBoundItem, DataRowView).Row(dgvChiTietPhieu.Columns("dgvcsoluong").DataPropertyName, DataRowVersion.Original))) Then
                    ' When stock is short, spgetdschiemton lists holds on the item. If any exist,
                    ' message 71413 shows the store text and the summed held quantity with the
                    ' unit. Otherwise 71402 shows the available balance.
                    Dim dtChiemTon_ As DataTable = duLieuLamViec_.StoredToDatatable("spgetdschiemton", sErrMsg_ _
                                                                  , "mahh", SqlDbType.Int, oDGVR.Cells("dgvcmahh").Value _
                                                                  , "makk", SqlDbType.Int, oDrDortalorPhieu_("makk") _
                                                                  , "mattthau", SqlDbType.BigInt, mattthau_ _
                                                                  )
                    If Not IsNothing(dtChiemTon_) AndAlso dtChiemTon_.Rows.Count > 0 Then
                        ThongBao.Hien(71413, oDGVR.Cells("dgvcmaview").Value & " - " & oDGVR.Cells("dgvctenhh").Value, txtKhoNhap.Text, lanreNixFormatNumber(dtChiemTon_.Compute("SUM(soluong)", "1=1"), iDinhDangSoLuong_, 0, False) & " (" & oDGVR.Cells("dgvctendonvitinh").Value & ")")
                    Else
                        ThongBao.Hien(71402, oDGVR.Cells("dgvcmaview").Value & " - " & oDGVR.Cells("dgvctenhh").Value, lanreNixFormatNumber(oDtCheckSoLuong(0), iDinhDangSoLuong_, 0, False))
                    End If
                    DgvFilterText.SelectAll()
                    e.Cancel = True
                    bCancelFlag_ = True
                    Exit Sub
                End If
                Dim mesg(2) As String
                ' duocTinhTien checks the quantity, prices and line amounts and fills mesg. A code
                ' of 1 is a warning the user may accept with OK. A code of 0 is a hard error that
                ' always keeps the row in edit.
                If Not lanreNixHel.duocTinhTien(0D, oDGVR.Cells("dgvcsoluong").Value, oDGVR.Cells("dgvcdongia").Value, oDGVR.Cells("dgvcdongiathue").Value, oDGVR.Cells("dgvcdongiaxuat").Value, oDGVR.Cells("dgvcthanhtien").Value, oDGVR.Cells("dgvcthanhtienthue").Value, oDGVR.Cells("dgvcthanhtienxuat").Value, mesg, False, 0, 0, 0, Nothing, Nothing, Nothing, 0D, 0D) Then
                    If mesg(0) = 1 AndAlso MessageBox.Show(mesg(1), Me.Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then
                        DgvFilterText.SelectAll()
                        e.Cancel = True
                        bCancelFlag_ = True
                        Exit Sub
                    ElseIf mesg(0) = 0 Then
                        MessageBox.Show(mesg(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        DgvFilterText.SelectAll()
                        e.Cancel = True
                        bCancelFlag_ = True
                        Exit Sub
                    End If
                End If
                ' All checks passed, so the flag is cleared and the row commits. Exit Sub keeps
                ' the cancel below from running.
                bCancelFlag_ = False
                Exit Sub
            End If
            ' Reached only from the missing-field branch. The row is held after message 71601,
            ' with bCancelFlag_ set so the cell-enter logic skips its read-only changes until the
            ' next edit.
            DgvFilterText.SelectAll()
            e.Cancel = True
            bCancelFlag_ = True
        End If
    End Sub
End Class
