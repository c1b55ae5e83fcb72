' Builds and applies a quick prescription entry on the treatment form. KeNhanhThucHien validates
' the chosen item, account and four time-of-day doses, saves the header first when the form is
' adding, then creates or updates a detail row in the grouped grid source and runs it through the
' grid's own validation handlers. QuyDoiBieuThuc turns each dose text, either a plain number or an
' "a/b" fraction, into a decimal. KeNhanhTaoCachDung composes the usage text stored on that row.
' ChonLoHan separately lets the user pick a lot and expiry for an item row from stock data, while
' the shared flags bThem_, bSua_, bThemCT_, bSuaCT_ and bDangNap_ are read or set around these
' steps.
Partial Public Class frmToDieuTri 'Kê nhanh
    Inherits System.Windows.Forms.Form


#Region "Kê nhanh"

    ''' <summary> Chỉ dành riêng cho Kê nhanh </summary>
    Private Function KeNhanhTaoCachDung() As String
        'Logic tạo cách dùng mới cho phép nhân viên điều chỉnh cách dùng sau khi kê nhanh
        'Nếu Quản trị chạy tiện ích tích mặc định
        If chkCachDungChung.Checked AndAlso
            (bTienTichMacDinhKeNhanh OrElse ",15026,22044,34004,64020,".Contains(String.Format(",{0},", sMaCoSoKCB))) Then
            ' When shared usage is ticked and either the default flag is on or the facility code
            ' is in the fixed list, the morning usage text is returned as is, with no route, doses
            ' or units added. The commas around the code make it match a whole entry, not part of
            ' a longer code.
            Return txtNhanhCachDungSang.Text
        End If
        Dim oDr As DataRow = txtNhanhTenHh.LrBanGhi
        ' Without a selected item row there is no unit name to build from, so the result is empty.
        If oDr Is Nothing Then Return ""
        ' Each dose box only decides whether its period appears in the text. A box that is blank
        ' after trimming leaves that period out entirely.
        Dim iCoSang As Integer = If(txtNhanhSang.Text.Trim = "", 0, 1)
        Dim sCachDungSang As String = txtNhanhCachDungSang.Text.Trim
        Dim iCoTrua As Integer = If(txtNhanhTrua.Text.Trim = "", 0, 1)
        Dim sCachDungTrua As String = txtNhanhCachDungTrua.Text.Trim
        Dim iCoChieu As Integer = If(txtNhanhChieu.Text.Trim = "", 0, 1)
        Dim sCachDungChieu As String = txtNhanhCachDungChieu.Text.Trim
        Dim iCoToi As Integer = If(txtNhanhToi.Text.Trim = "", 0, 1)
        Dim sCachDungToi As String = txtNhanhCachDungToi.Text.Trim

        Dim sCachDungTong As String = ""
        Dim sDangMau = "{0} {1}{2}"
        ' The unit is lowercased and given a leading space so it follows the dose directly.
        Dim sDangMauDVT As String = " " + oDr("tendonvitinh").ToString.ToLower
        ' The route prefix, followed by a space, is added only when the route box is ticked and
        ' the item has a non-null route.
        If chkCoDuongDung.Checked AndAlso Not ModGiapSys.IsDBNull(oDr("tenduongdung")) Then
            sCachDungTong = oDr("tenduongdung").ToString + " "
        End If

        ' Shared usage copies the morning note to the other three periods only when all three are
        ' blank. If any of them has its own note, none is overwritten.
        If chkCachDungChung.Checked AndAlso sCachDungTrua = "" AndAlso sCachDungChieu = "" AndAlso sCachDungToi = "" Then
            sCachDungTrua = sCachDungSang
            sCachDungChieu = sCachDungSang
            sCachDungToi = sCachDungSang
        End If

        ' Each non-empty note gets one leading space so it is separated from the unit.
        If sCachDungSang <> "" Then
            sCachDungSang = " " + sCachDungSang.Trim()
        End If
        If sCachDungTrua <> "" Then
            sCachDungTrua = " " + sCachDungTrua.Trim()
        End If
        If sCachDungChieu <> "" Then
            sCachDungChieu = " " + sCachDungChieu.Trim()
        End If
        If sCachDungToi <> "" Then
            sCachDungToi = " " + sCachDungToi.Trim()
        End If

        ' Each period adds "label dose unit note;" with no other separator. Example: label "A",
        ' dose "1", unit "Tablet" and note "after meals" give "A 1 tablet after meals;".
        If iCoSang = 1 Then
            sCachDungTong += String.Format(sDangMau, lblNhanhSang.Text, String.Format("{0:#####0.##}", txtNhanhSang.Text) + sDangMauDVT, sCachDungSang + ";")
        End If
        If iCoTrua = 1 Then
            sCachDungTong += String.Format(sDangMau, lblNhanhTrua.Text, String.Format("{0:#####0.##}", txtNhanhTrua.Text) + sDangMauDVT, sCachDungTrua + ";")
        End If
        If iCoChieu = 1 Then
            sCachDungTong += String.Format(sDangMau, lblNhanhChieu.Text, String.Format("{0:#####0.##}", txtNhanhChieu.Text) + sDangMauDVT, sCachDungChieu + ";")
        End If
        If iCoToi = 1 Then
            sCachDungTong += String.Format(sDangMau, lblNhanhToi.Text, String.Format("{0:#####0.##}", txtNhanhToi.Text) + sDangMauDVT, sCachDungToi + ";")
        End If

        Return sCachDungTong
    End Function

    ''' <summary>
    ''' Plain numeric text is converted directly. Otherwise the text is split on "/" and the first
    ''' part is divided by the second, rounded to iDinhDangSoLuong_ places: "1/2" gives 0.5 and
    ''' "1/2/3" also gives 0.5. "1/0", "/2", "abc" and empty text all give 0, and "-1" gives -1,
    ''' which the caller rejects.
    ''' </summary>
    Private Function QuyDoiBieuThuc(ByVal bieuthuc_giatri As String) As Decimal
        Dim giatri As Decimal
        If Not IsNumeric(bieuthuc_giatri) Then
            Dim arrTuSo As String() = bieuthuc_giatri.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
            If arrTuSo.Length > 1 AndAlso IsNumeric(arrTuSo(0)) AndAlso IsNumeric(arrTuSo(1)) Then
                If CDec(arrTuSo(1)) <> 0 Then
                    giatri = Decimal.Round(CDec(arrTuSo(0)) / CDec(arrTuSo(1)), iDinhDangSoLuong_)
                Else
                    giatri = 0
                End If
            Else
                giatri = 0
            End If
        Else
            giatri = CDec(bieuthuc_giatri)
        End If
        Return giatri
    End Function

    ''' <summary>
    ''' bThem True appends a new detail row. False edits the current grid row when ptbNhanhSua.Tag
    ''' is set; otherwise it adds as well. Nothing happens unless the form is adding or editing.
    ''' </summary>
    Private Sub KeNhanhThucHien(ByVal bThem As Boolean)
        If bThem_ OrElse bSua_ Then
            If txtNhanhMaHh.LrBanGhi Is Nothing Then Exit Sub

            ' An empty Tag on the account box means no account was chosen, and the message names
            ' that box's label.
            If txtNhanhMaKhoan.Tag.ToString = "" Then
                ModHieuCom.DuaRaThongBao(Me, txtNhanhMaKhoan, ThongBao.NoiDung(51004, _
                    ModHieuSys.LayNhan(lblNhanhMaKhoan)))
                Exit Sub
            End If

            ' An item bound to one account must match the chosen account. Otherwise the chosen
            ' account code must appear in the item's makhoangop list, which is matched as a
            ' whole comma-separated entry.
            If txtNhanhMaHh.LrBanGhi("makhoan").ToString <> "" Then
                If txtNhanhMaHh.LrBanGhi("makhoan").ToString <> txtNhanhMaKhoan.Tag.ToString Then
                    ' The item's own account is looked up so the message can show its code and
                    ' name.
                    Dim oDrKhoan As DataRow() = txtNhanhMaKhoan.LrDuLieu.Select("makhoan = " + txtNhanhMaHh.LrBanGhi("makhoan").ToString)
                    ModHieuCom.DuaRaThongBao(Me, txtNhanhMaKhoan, ThongBao.NoiDung(53206, _
                        oDrKhoan(0)("makhoan") & "-" & oDrKhoan(0)("tenkhoan")))
                    Exit Sub
                End If
            Else
                ' Spaces are stripped so a list like "3, 12" still splits cleanly. Example: list
                ' "3, 12" with chosen account 1 gives ",3,12,", which does not contain ",1,", so
                ' the entry is rejected.
                If Not ("," & txtNhanhMaHh.LrBanGhi("makhoangop").ToString.Replace(" ", "") & ",").Contains("," & txtNhanhMaKhoan.Tag.ToString & ",") Then
                    If txtNhanhMaHh.LrBanGhi("makhoangop").ToString = "" Then
                        ModHieuCom.DuaRaThongBao(Me, txtNhanhMaKhoan, ThongBao.NoiDung(53205))
                    Else
                        Dim sBangKhoanCuaHang As String = ""
                        ' All accounts the item may use are listed in the message, one per line.
                        For Each oDr As DataRow In txtNhanhMaKhoan.LrDuLieu.Select("makhoan IN (" + txtNhanhMaHh.LrBanGhi("makhoangop").ToString + ")")
                            sBangKhoanCuaHang += vbCrLf & oDr("makhoan") & "-" & oDr("tenkhoan")
                        Next
                        ModHieuCom.DuaRaThongBao(Me, txtNhanhMaKhoan, ThongBao.NoiDung(53206, sBangKhoanCuaHang))
                    End If
                    Exit Sub
                End If
            End If

            ' Both the code box and the name box must carry a Tag before anything is computed.
            If txtNhanhMaHh.Tag.ToString = "" Then
                ThongBao.Hien(52240, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNhanhMaHh.SelectAll()
                Exit Sub
            End If
            If txtNhanhTenHh.Tag.ToString = "" Then
                ThongBao.Hien(52241, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNhanhTenHh.SelectAll()
                Exit Sub
            End If

            ' The day count falls back to 1 when the text is not numeric, so an empty box means
            ' one day.
            Dim iSoNgay As Decimal = If(IsNumeric(txtsongay.Text), txtsongay.Text, 1)
            Dim giatri_sang As Decimal = QuyDoiBieuThuc(txtNhanhSang.Text)
            Dim giatri_trua As Decimal = QuyDoiBieuThuc(txtNhanhTrua.Text)
            Dim giatri_chieu As Decimal = QuyDoiBieuThuc(txtNhanhChieu.Text)
            Dim giatri_toi As Decimal = QuyDoiBieuThuc(txtNhanhToi.Text)
            ' Each period is checked in turn, morning to night. The first negative dose stops the
            ' entry and selects its box.
            If giatri_sang < 0 Then
                ThongBao.Hien(52243, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNhanhSang.SelectAll()
                Exit Sub
            End If
            If giatri_trua < 0 Then
                ThongBao.Hien(52243, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNhanhTrua.SelectAll()
                Exit Sub
            End If

            If giatri_chieu < 0 Then
                ThongBao.Hien(52243, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNhanhChieu.SelectAll()
                Exit Sub
            End If

            If giatri_toi < 0 Then
                ThongBao.Hien(52243, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNhanhToi.SelectAll()
                Exit Sub
            End If

            ' A total of zero, such as when every box is blank or unparsable, is rejected and
            ' focus returns to the morning box.
            If giatri_sang + giatri_trua + giatri_chieu + giatri_toi = 0 Then
                ThongBao.Hien(52242, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                txtNhanhSang.SelectAll()
                Exit Sub
            End If

            ' For accounts that require a note, at least one of the four usage boxes must be
            ' non-blank.
            If ValBoolean(txtNhanhMaKhoan.LrBanGhi("batbuocghichu")) Then
                If (txtNhanhCachDungSang.Text.Trim & txtNhanhCachDungTrua.Text.Trim & txtNhanhCachDungChieu.Text.Trim & txtNhanhCachDungToi.Text.Trim = "") Then
                    ModHieuCom.DuaRaThongBao(Me, txtNhanhCachDungSang, ThongBao.NoiDung(51004, _
                        _BCBCACHDUNG_.ToLower))
                    Return
                End If
            End If

            Cursor = Cursors.WaitCursor

            ' In add mode the header is saved first so the detail has a payment record to belong
            ' to. On success the form switches to edit mode and reselects the new voucher.
            ' bDangNap_ is raised around that programmatic reload, as it is around the grid
            ' changes further down. On failure the cursor is restored and no row is added.
            If bThem_ Then
                If LuuDortalor() Then
                    cboSoPhieu.SelectedValue = iMaThanhToan_
                    bThem_ = False
                    bSua_ = True
                    lblTrangThai.Text = _SUA_
                    bDangNap_ = True
                    cboSoPhieu.ReapplySource(oDtDortalor_, CStr(iMaThanhToan_), -1, LrComboBoxChangedType.SelectedValue)
                    bDangNap_ = False
                    NutBam("221222224")
                Else
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

            ' Quantity is days times the sum of the doses. Example: 3 days with 1 + 0.5 + 0 + 1
            ' gives 7.5.
            Dim iSoLuong As Decimal = iSoNgay * (giatri_sang + giatri_trua + giatri_chieu + giatri_toi)
            Dim dr As DataRow = txtNhanhMaHh.LrBanGhi
            If chkKeThuoc.Checked Then
                Dim bangKeLe As DataTable = duLieuLamViec_.LayBangDL(String.Format("Select kele From dmthuocvattu Where mahh=N'{0}'", dr("mahh").ToString.Replace("'", "''")), "", False)
                ' When drugs are being prescribed and the item's kele is null or 0, a fractional
                ' total is rounded up, so 7.5 becomes 8. Whole totals are left unchanged.
                If Not IsNothing(bangKeLe) AndAlso bangKeLe.Rows.Count > 0 AndAlso (ModGiapSys.IsDBNull(bangKeLe.Rows(0).Item("kele")) OrElse bangKeLe.Rows(0).Item("kele") = 0) Then
                    If iSoLuong Mod 1 <> 0 Then
                        iSoLuong = Math.Ceiling(iSoLuong)
                    End If
                End If
            End If
            ' i holds the current row index for the edit case. In add mode the loop below
            ' reassigns it to the new row's index.
            Dim i As Integer = dgvYLenh.CurrentRow.Index

            Dim drct As DataRow
            ' A new row copies every column from the bold row of the chosen account, so it
            ' inherits that group's values. It then gets its own order number, bold = 0, the
            ' item's lot flag and the account.
            If bThem OrElse ptbNhanhSua.Tag Is Nothing Then
                Dim dr_goc As DataRow = oGridGrouper.GroupingSource.Select("bold = 1 AND makhoan = " & txtNhanhMaKhoan.Tag)(0)
                drct = oGridGrouper.GroupingSource.NewRow
                For Each oDc As DataColumn In oGridGrouper.GroupingSource.Columns
                    drct(oDc.ColumnName) = dr_goc(oDc.ColumnName)
                Next
                drct("stt") = LayThuTuKe(2000, 1, 1)
                drct("bold") = 0
                drct("chonlohan") = txtNhanhMaHh.LrBanGhi("chonlohan")
                drct("makhoan") = txtNhanhMaKhoan.Tag

                bThemCT_ = True

            ElseIf ptbNhanhSua.Tag IsNot Nothing Then
                ' When editing, the row comes from the current grid row and the account box is
                ' reset to that row's account. The item/account check is then repeated against it,
                ' and message 53207 names the row's account.
                drct = CType(dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row
                txtNhanhMaKhoan.LrGiaTri(False) = drct("makhoan").ToString

                If txtNhanhMaHh.LrBanGhi("makhoan").ToString <> "" Then
                    If txtNhanhMaHh.LrBanGhi("makhoan").ToString <> txtNhanhMaKhoan.Tag.ToString Then
                        Dim oDrKhoan As DataRow() = txtNhanhMaKhoan.LrDuLieu.Select("makhoan = " + txtNhanhMaHh.LrBanGhi("makhoan").ToString)
                        ModHieuCom.DuaRaThongBao(Me, txtNhanhMaKhoan, ThongBao.NoiDung(53206, _
                            oDrKhoan(0)("makhoan") & "-" & oDrKhoan(0)("tenkhoan")))
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    If Not ("," & txtNhanhMaHh.LrBanGhi("makhoangop").ToString.Replace(" ", "") & ",").Contains("," & txtNhanhMaKhoan.Tag.ToString & ",") Then
                        If txtNhanhMaHh.LrBanGhi("makhoangop").ToString = "" Then
                            ModHieuCom.DuaRaThongBao(Me, txtNhanhMaKhoan, ThongBao.NoiDung(53205))
                        Else
                            ModHieuCom.DuaRaThongBao(Me, txtNhanhMaKhoan, ThongBao.NoiDung(53207, drct("makhoan").ToString & "-" & drct("tenkhoan").ToString))
                        End If
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If

                bSuaCT_ = True
            End If

            ' Item fields are copied onto the row. soluong and soluongchia both receive the
            ' computed quantity, and the note and usage text are rebuilt on every call.
            GanGiaTri(drct, "makk", dr("makk"))
            GanGiaTri(drct, "mahh", dr("mahh"))
            GanGiaTri(drct, "maview", dr("maview"))
            GanGiaTri(drct, "mabhyt", dr("mabhyt"))
            GanGiaTri(drct, "tenhh", dr("tenhh"))
            GanGiaTri(drct, "tendonvitinh", dr("tendonvitinh"))
            GanGiaTri(drct, "dongia", dr("dongia"))
            GanGiaTri(drct, "maicd", dr("maicd"))
            GanGiaTri(drct, "tyle", dr("tyle"))
            GanGiaTri(drct, "soluong", iSoLuong)
            GanGiaTri(drct, "soluongchia", iSoLuong)
            GanGiaTri(drct, "ghichu", KeNhanhTaoGhiChu())
            GanGiaTri(drct, "cachdung", KeNhanhTaoCachDung())
            GanGiaTri(drct, "lieudungtoida", dr("lieudungtoida"))

            Dim sTruongXuatThuoc As String = ""
            Dim sTruongXuatThuoc_Field As String = ""
            ' Columns listed here were already set above or belong to the row's structure, so the
            ' mapping loop skips them and does not overwrite them.
            Dim sLuoiDanhDaXoaThuoc As String = ",stt,bold,chonlohan,makhoan,makk,mahh,maview,mabhyt,tenhh,tendonvitinh,dongia,maicd,tyle,soluong,soluongchia,ghichu,lieudungtoida,"
            Dim sTenTruongDuLieuCuaLuoiDanhSachThuoc As String = ""

            ' sDDThuoc_(1) holds column definitions separated by "[$]". The one starting with
            ' "tenhh" is taken, and its "[|]" properties supply the target column list
            ' (LrTenTruongDuLieu) and the source column list (LrTenTruongGoc).
            For Each sItem As String In sDDThuoc_(1).Split(New String() {"[$]"}, StringSplitOptions.RemoveEmptyEntries)
                If sItem.Substring(0, 5) = "tenhh" Then
                    sTenTruongDuLieuCuaLuoiDanhSachThuoc = sItem : Exit For
                End If
            Next
            For Each sThuocTinh As String In sTenTruongDuLieuCuaLuoiDanhSachThuoc.Split(New String() {"[|]"}, StringSplitOptions.RemoveEmptyEntries)
                If sThuocTinh.Length >= Len("LrTenTruongDuLieu[:]") AndAlso sThuocTinh.Substring(0, Len("LrTenTruongDuLieu[:]")) = "LrTenTruongDuLieu[:]" Then sTruongXuatThuoc = sThuocTinh.Substring(Len("LrTenTruongDuLieu[:]"))
                If sThuocTinh.Length >= Len("LrTenTruongGoc[:]") AndAlso sThuocTinh.Substring(0, Len("LrTenTruongGoc[:]")) = "LrTenTruongGoc[:]" Then sTruongXuatThuoc_Field = sThuocTinh.Substring(Len("LrTenTruongGoc[:]"))
            Next
            Dim arrTruongDuLieu As String() = sTruongXuatThuoc.Split(","c)
            ' When there is no source list, the target names are used as source names too.
            Dim arrTruongBCDuLieu As String() = If(sTruongXuatThuoc_Field = "", sTruongXuatThuoc, sTruongXuatThuoc_Field).Split(","c)

            ' Names are paired by position, and extra entries in the longer list are ignored. A
            ' value is copied only when both tables have the column: targets "a,b" with source "x"
            ' copy only x into a.
            For i1 As Integer = 0 To Math.Min(arrTruongDuLieu.Length, arrTruongBCDuLieu.Length) - 1
                If sLuoiDanhDaXoaThuoc.Contains("," + arrTruongDuLieu(i1) + ",") Then
                    Continue For
                End If
                If drct.Table.Columns.Contains(arrTruongDuLieu(i1)) AndAlso dr.Table.Columns.Contains(arrTruongBCDuLieu(i1)) Then
                    GanGiaTri(drct, arrTruongDuLieu(i1), dr(arrTruongBCDuLieu(i1)))
                End If
            Next

            Dim iCotTyLe As Integer = dgvYLenh.Columns("dgvctyle").Index
            ' After appending the row, the grid is scanned for it by matching account and
            ' mathanhtoanct, skipping group headers and bold rows. The current cell moves to its
            ' rate column, leaving i at that row.
            If bThem Then
                bDangNap_ = True
                oGridGrouper.GroupingSource.Rows.Add(drct)
                bDangNap_ = False

                For i = 0 To dgvYLenh.Rows.Count - 1
                    If dgvYLenh.Rows(i).DataBoundItem Is Nothing Then Continue For

                    Dim dr1 As DataRow = CType(dgvYLenh.Rows(i).DataBoundItem, DataRowView).Row

                    If ValBoolean(dr1(ColGrNames.IsGroupHeader)) OrElse ValBoolean(dr1("bold")) Then
                        Continue For
                    End If

                    If dr1("makhoan").ToString = drct("makhoan").ToString AndAlso dr1("mathanhtoanct").ToString = drct("mathanhtoanct").ToString Then
                        bDangNap_ = True
                        dgvYLenh.CurrentCell = dgvYLenh.Item(iCotTyLe, i)
                        bDangNap_ = False
                        Exit For
                    End If
                Next i
            End If

            ' The grid's cell-validated and row-validating handlers run on the rate column as if
            ' the user had edited it, so quick entries follow the same rules as typed ones.
            dgvYLenh_CellValidated(dgvYLenh, New DataGridViewCellEventArgs(iCotTyLe, i))

            ' Only rows with pending changes are validated. A cancel undoes the edit and rejects
            ' the row's changes; otherwise row-validated runs and the grid repaints.
            If drct.RowState <> DataRowState.Unchanged Then
                Dim cancel As New DataGridViewCellCancelEventArgs(iCotTyLe, i)

                dgvYLenh_RowValidating(dgvYLenh, cancel)
                If cancel.Cancel Then
                    bDangNap_ = True
                    dgvYLenh.CancelEdit()
                    drct.RejectChanges()
                    bDangNap_ = False
                Else
                    dgvYLenh_RowValidated(dgvYLenh, New DataGridViewCellEventArgs(iCotTyLe, i))
                    dgvYLenh.Refresh()
                End If
            End If

            ' Both detail flags are cleared whether validation passed or was cancelled.
            bThemCT_ = False
            bSuaCT_ = False

            Cursor = Cursors.Default

            ' After an add, the quick panel is cleared and focus returns to the name box for the
            ' next item. An edit leaves the panel as it is.
            If bThem Then
                ActiveControl = Nothing
                KeNhanhHienThongTin(Nothing)
                txtNhanhTenHh.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exits when there is no row, or when the export type is not KeNhanh and the row does not
    ''' require a lot choice. It also exits when a lot is already set, unless bChuDong forces the
    ''' dialog.
    ''' </summary>
    Private Sub ChonLoHan(ByVal oDr As DataRow, Optional ByVal bChuDong As Boolean = False)
        If oDr Is Nothing OrElse (iLoaiKhoXuat_ <> LoaiKhoXuat.KeNhanh AndAlso Not ValBoolean(oDr("chonlohan"))) OrElse (Not bChuDong AndAlso oDr("losx").ToString <> "") Then
            Exit Sub
        End If

        Dim sThongBao As String = ""
        Dim imattthau As Object = DBNull.Value
        ' mattthau is passed only when the column exists and holds a number; otherwise it is
        ' DBNull.
        If oDr.Table.Columns.Contains("mattthau") AndAlso IsNumeric(oDr("mattthau")) Then imattthau = oDr("mattthau")
        Dim oDt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdttonthuc", sThongBao, "mahh", SqlDbType.NVarChar, _
            oDr("mahh"), "ngay", SqlDbType.DateTime, txtNgay.Value, "makk", SqlDbType.NVarChar, oDr("makk"), "camxuat", _
            SqlDbType.Bit, True, "makhoa", SqlDbType.Int, oDrDortalor_("makk"), "mattthau", SqlDbType.BigInt, imattthau)

        ' A null table or any error text from the stored procedure shows message 53061 and leaves
        ' the row untouched.
        If oDt Is Nothing OrElse sThongBao <> "" Then
            ThongBao.Hien(53061, sThongBao)
            Exit Sub
        End If

        ' Stock rows are reduced to distinct lot/expiry pairs, each keyed by "ma" as
        ' "losx-handung".
        oDt = oDt.DefaultView.ToTable(True, "losx", "handung")
        oDt.Columns.Add("ma", GetType(String))
        For Each oDrNew As DataRow In oDt.Rows
            oDrNew("ma") = oDrNew("losx").ToString & "-" & oDrNew("handung").ToString
        Next
        oDt.AcceptChanges()

        ' The dialog opens with the row's current lot-expiry key as its value.
        Dim oForm As New frmNhapGiaTri("Nhập lô hạn dùng", NhapGiaTri.LoHanDung, "Lô hạn:", _
        oDr("losx").ToString & "-" & oDr("handung").ToString, oDt, "ma,ma", "ma|H=Tên|W=FILL;", _
        New Size(300, 200), True, False, Me.Name + "LoHanDung", "●", True)

        ' Cancelling the dialog leaves the row's lot and expiry unchanged.
        If oForm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' The chosen key is looked up among the pairs. No match clears both lot and expiry; a
        ' match copies them onto the row.
        Dim aDr As DataRow() = oDt.Select("ma = '" & oForm.GiaTri & "'")
        If aDr.Length = 0 Then
            oDr("losx") = ""
            oDr("handung") = ""
        Else
            oDr("losx") = aDr(0)("losx").ToString
            oDr("handung") = aDr(0)("handung").ToString
        End If
    End Sub

#End Region

End Class
