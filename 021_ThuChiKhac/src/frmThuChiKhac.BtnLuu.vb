' Handles the buttons and detail grids of the other-receipts/payments voucher form. Saving writes
' the voucher and then its money sources, reloads the voucher, and can print and issue an invoice
' automatically. Other handlers delete a detail line, find a voucher by retail slip number, and
' open the money-source, e-invoice, non-cash payment, sales-order selection and invoice-adjustment
' windows. Many handlers raise the shared _flgIgnore flag around programmatic grid changes, so
' that CellValidated and RowValidating skip recalculation and checks. Save and delete collect any
' error in sMsg, jump to EndOfSub, and show one error message there.
Imports LrSystemCore.Soldaren_ModPhanQuyen
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.Soldaren_ModMakeInputBox
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModPrirenorCom
Imports LrSystemCore.ModJalnolioSys
Imports LrSystemCore.ModOpenForm
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.LanreNixHel
Imports LrHelperCore
Imports TiepNhan
Imports ThanhToan
Imports LrSystemCore

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    ' Nhấn nút lưu
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        ' Both the view right and the add right on ThuChiKhac are needed; if either check fails,
        ' the handler returns before the cursor or any data is touched.
        If Not (CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Them, "", True, "", "", True)) Then Return
        Dim bOldFlgIgnore As Boolean, bNhaThuoc As Boolean, bStartWaitCursor As Boolean, bAdd As Boolean
        Dim sMsg As String, dsNguonTien As DataSet, dblTotal As Decimal

        ' Đặt trỏ chuột đồng hồ cát
        bStartWaitCursor = Not IsWaitCursor()
        ' The wait cursor is set only when none is showing, and bStartWaitCursor records this. A
        ' caller that already shows a wait cursor therefore keeps it after EndOfSub.
        If bStartWaitCursor Then SetCursor(Cursors.WaitCursor)

        ' Read before LuuPhieu, because a successful save switches the flag to Edit; the
        ' money-source total check below applies only to vouchers that were new when the button
        ' was clicked.
        bAdd = AccessFlag = AccessFlags.AddNew

        sMsg = ""
        bNhaThuoc = False
        'Nếu lưu thành công
        If LuuPhieu(sMsg, bNhaThuoc) Then
            ' After a successful save the form is in Edit mode, so a second click updates the same
            ' voucher rather than adding another.
            SetAccessFlag(AccessFlags.Edit)
        End If

        bOldFlgIgnore = _flgIgnore

        ' Reloading, printing and invoicing run only when the save left no message and did not
        ' report the pharmacy case. If bNhaThuoc comes back True, control goes straight to
        ' EndOfSub.
        If Not bNhaThuoc AndAlso IsNullOrEmpty(sMsg) Then
            ' Bỏ qua cập nhật hiển thị nguồn tiền
            '------------------------------------
            If _frmNguonTien IsNot Nothing Then
                ' Chuẩn bị cuống phiếu cho form nguồn tiền thu
                _frmNguonTien._MaThuChi = MaThuChi
                ' The popup gets the voucher's ID, number and trace key again, because a voucher
                ' saved for the first time only now has them.
                _frmNguonTien._SoPhieu = SoPhieu
                _frmNguonTien._KeyLuuVet = KeyLuuVet

                ' Lưu dữ liệu nguồn tiền
                _frmNguonTien.Luu(sMsg)
                ' An error while saving the money sources stops the reload, printing and
                ' invoicing, but the voucher saved above stays saved.
                If Not IsNullOrEmpty(sMsg) Then
                    GoTo EndOfSub
                End If
            Else
                'Kiểm tra nguồn tiền
                If bSdNguonTienThu AndAlso bAdd Then
                    ' The popup was never opened, so the money sources of the new voucher are read
                    ' from the database to check their total against the voucher amount.
                    dsNguonTien = DB.StoredToDataset(ProcNames.spgetnguontienthuchikhac, sMsg, New Object() {"mathuchi", SqlDbType.Int, _MaThuChi})
                    If Not IsNullOrEmpty(sMsg) OrElse dsNguonTien.Tables.Count = 0 Then
                        sMsg = "Lỗi khi nạp dữ liệu nguồn tiền: " & IsNullOrEmpty(sMsg, "Dữ liệu Nothing.")
                        GoTo EndOfSub
                    Else
                        ' Only rows with a non-blank manguontien are summed, so default-source
                        ' rows are left out. Example: rows (A, 300), (blank, 500), (B, 200) give
                        ' 500; with TienPhieu 400 the check below fails.
                        dblTotal = dsNguonTien.Tables(0).AsEnumerable.Where(Function(dr As DataRow) (String.IsNullOrEmpty(CStrDBNull(IsDBNull(dr.Item("manguontien"), "")).Trim) = False)).Sum(Function(dr As DataRow) CDecDBNull(IsDBNull(dr.Item("tienphantra"), 0)))
                        If dblTotal > TienPhieu Then
                            'Thông báo lỗi
                            sMsg = "Tổng các nguồn tiền (không tính nguồn tiền mặc định) " & FormatNumber(dblTotal, iDinhDangThanhTien_) & " không được phép lớn hơn số tiền trên phiếu " & FormatNumber(TienPhieu, iDinhDangThanhTien_) & ", xin vui lòng kiểm tra lại."

                            'Đặt focus vào nguồn tiền
                            btnNguonTien.PerformClick()
                            ' The money-source popup has just been opened so the user can correct
                            ' the amounts; sMsg is still shown at EndOfSub.
                            GoTo EndOfSub
                        End If
                    End If
                End If
            End If

            ' The flag is raised only if it was down, and lowered again only in that case, so an
            ' outer caller's raised flag survives. The reload asks for detail and transfer data,
            ' plus status when the view is XemPhieu. A null header ID is passed as
            ' Integer.MinValue.
            If Not bOldFlgIgnore Then _flgIgnore = True

            ' Nạp và hiển thị lại chi tiết phiếu trả tương ứng
            DoGetData(IsDBNull(_rDortalorPhieu("mathuchi"), Integer.MinValue), CType(If(_viewMode = Views.XemPhieu, Datas.TrangThaiPhieu, 0) Or Datas.ChiTietPhieu Or Datas.ChuyenTien, Datas), True, sMsg)

            If Not bOldFlgIgnore Then _flgIgnore = False
            ' A reload error stops auto-print and auto-invoice.
            If Not IsNullOrEmpty(sMsg) Then
                GoTo EndOfSub
            End If

            If chkTuDongIn.Checked Then
                ' Tự động in phiếu
                _flgTuDongIn = True
                ' _flgTuDongIn is set only for the duration of this click, so the print handler
                ' can tell an automatic print from a manual one.
                btnInPhieu.PerformClick()
                _flgTuDongIn = False
            End If

            ' Automatic invoicing applies only to ThuKhac, ChiKhac and ThuNhaThuoc; every other
            ' voucher type skips it.
            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ThuKhac, MaLoaiTcKhacs.ChiKhac, MaLoaiTcKhacs.ThuNhaThuoc
                    If chkTuDongXuatHD.Checked Then
                        'Điều kiện riêng cho một cơ sở KCB
                        If sMaCoSoKCB = "01939" Then
                            ' One specific facility code uses XuatHoaDonKhacPK; every other
                            ' facility goes through the e-invoice button.
                            XuatHoaDonKhacPK()
                        Else
                            ' Tự động xuất hóa đơn
                            btnHoaDonDT.PerformClick()
                        End If
                    End If
            End Select
        End If

EndOfSub:
        ' The cursor is reset only by the call that set it.
        If bStartWaitCursor Then SetCursor(Nothing)

        ' An error keeps the form open; with _flgTuDong set, the form closes itself only after an
        ' error-free save.
        If Not IsNullOrEmpty(sMsg) Then
            ErrorMessage(sMsg)
        ElseIf _flgTuDong Then
            Me.Close()
        End If
    End Sub

    Private Sub btnTimPhieuBanLe_Click(sender As Object, e As EventArgs) Handles btnTimPhieuBanLe.Click
        Dim sMsg As String = "", tbl As DataTable
        ' Cancelling the input box returns an empty string, and then nothing is searched.
        Dim sSoPhieuBanLe As String = InputBox("Nhập số phiếu bán lẻ để tìm", "Tìm phiếu thu nhà thuốc")
        If Not IsNullOrEmpty(sSoPhieuBanLe) Then
            ' The search is limited to the current voucher type and to vouchers that are not
            ' deleted.
            tbl = DB.StoredToDatatable(ProcNames.sptimphieuthubanle, sMsg, {"sophieubanle", SqlDbType.NVarChar, sSoPhieuBanLe, "maloaitckhac", SqlDbType.Int, IntVal(MaLoaiTcKhac), "deleted", SqlDbType.Bit, False})
            If Not IsNullOrEmpty(sMsg) Then
                sMsg = "Lỗi khi tìm phiếu: " & sMsg
            ElseIf tbl.Rows.Count = 0 Then
                MsgBox("Chưa có phiếu thu nào được lập cho phiếu bán lẻ [" & sSoPhieuBanLe & "] hoặc phiếu thu đã bị xóa.")
            Else
                ' If several vouchers match, only the first returned row is loaded.
                NapPhieu(tbl.Rows.Item(0).Item("mathuchi"))
            End If
        End If
        If Not IsNullOrEmpty(sMsg) Then
            ErrorMessage(sMsg)
        End If
    End Sub

    ' Nhấn nút xóa dòng chi tiết
    Private Sub btnXoaDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoaDong.Click
        ' Deleting a line needs both the view right and the delete right.
        If Not (CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Xem, "", True, "", "", True) AndAlso CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, ChucNang.Xoa, "", True, "", "", True)) Then Return
        Dim dr As DataRow, sMsg As String, bOldFlgIgnore As Boolean
        Dim tblPhieuThu As DataTable, sLog As String

        sMsg = ""

        ' NewRowIndex is the grid's empty placeholder row, which holds no data to delete.
        If dtgChiTietTcKhac.CurrentRow Is Nothing OrElse dtgChiTietTcKhac.CurrentRow.Index = dtgChiTietTcKhac.NewRowIndex Then
            sMsg = "Không có mục nào được chọn để xóa."

        ElseIf MsgBox("Bạn có chắc chắn muốn xóa chi tiết đang chọn?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            'Đã chọn Hủy bỏ
            Exit Sub

        ElseIf IsViewMode AndAlso Not KiemTraTrangThaiSuaPhieu(sMsg, False) Then
            ' In view mode the voucher must pass the edit-state check; the message that check
            ' writes is shown at EndOfSub.
            GoTo EndOfSub
        Else
            ' Lấy row tương ứng với dòng đang chọn
            dr = dtgChiTietTcKhac.CurrentRow.DataBoundItem.Row

            ' Only lines already stored (mathuchict not null) are deleted in the database; lines
            ' never saved are just removed from the grid below.
            If Not IsDBNull(dr.Item("mathuchict")) Then
                DB.StoredExec(ProcNames.spdelthuchikhacct, sMsg, "mathuchict", SqlDbType.BigInt, dr.Item("mathuchict"))
                sLog = "Xóa chi phí [" & dr("noidungtc") & "] (mathuchict = " & dr.Item("mathuchict") & "; manoidungtc = " & dr.Item("manoidungtc") & ") khỏi phiếu [" & _rDortalorPhieu("sophieu") & "] (mathuchi = " & _rDortalorPhieu.Item("mathuchi") & ") "

                If Not IsNullOrEmpty(sMsg) Then
                    sLog = sLog & "thất bại. Lỗi: " & vbNewLine & sMsg
                    sMsg = "Lỗi khi xóa chi tiết: " & sMsg
                Else
                    sLog = sLog & "thành công."
                End If
                ' The trace log is written whether the delete worked or failed, and a failure then
                ' stops before the row leaves the grid.
                LuuVetNguoiDung(DuLieuLV.ThuChiTC, sLog, KeyLuuVet)

                If Not IsNullOrEmpty(sMsg) Then GoTo EndOfSub
            End If

            bOldFlgIgnore = _flgIgnore
            If Not bOldFlgIgnore Then _flgIgnore = True

            ' A detached row was never added to SrcChiTiet, so it is removed through the grid; any
            ' other row is removed from the table itself.
            If dr.RowState = DataRowState.Detached Then
                dtgChiTietTcKhac.Rows.Remove(dtgChiTietTcKhac.CurrentRow)
            Else
                SrcChiTiet.Rows.Remove(dr)
            End If

            If Not bOldFlgIgnore Then _flgIgnore = False

            ' In edit mode the totals are recomputed from the rows still shown. In view mode the
            ' database already holds the change, so only the voucher amount is read back from the
            ' header.
            If Not IsViewMode Then
                TinhTongTienTcKhac()
            Else
                ' Nạp bảng cuống phiếu mà không có chi tiết (không xóa chi tiết)
                tblPhieuThu = DB.StoredToDatatable(ProcNames.spgetcuongphieuthuchikhac, sMsg, {"mathuchi", SqlDbType.Int, MaThuChi, "deleted", SqlDbType.Bit, False})

                If Not IsNullOrEmpty(sMsg) Then
                    sMsg = "Lỗi khi nạp lại cuống phiếu: " & sMsg
                ElseIf tblPhieuThu IsNot Nothing AndAlso tblPhieuThu.Rows.Count > 0 Then
                    _rDortalorPhieu("sotien") = tblPhieuThu.Rows(0).Item("sotien")
                    ' The amount is rounded to iDinhDangTienTcKhac decimals; Math.Max keeps a
                    ' negative setting from being passed as a digit count for display.
                    txtTienBangSo.Text = FormatNumber(Round(_rDortalorPhieu.Item("sotien"), iDinhDangTienTcKhac), Math.Max(0, iDinhDangTienTcKhac), 0, True)
                End If
            End If
        End If

EndOfSub:
        If Not IsNullOrEmpty(sMsg) AndAlso sMsg <> "$$$$" Then ErrorMessage(sMsg)
    End Sub

    ' Nhấn nút nguồn tiền thu
    Private Sub btnNguonTien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNguonTien.Click
        Dim bOldFlgIgnore As Boolean

        ' Tạo form
        If _frmNguonTien Is Nothing Then
            SetCursor(Cursors.WaitCursor)
            _frmNguonTien = New frmNguonTienThu(MaThuChi, SoPhieu, KeyLuuVet)
            _frmNguonTien.TienPhieu = TienPhieu
        End If

        ' Hiển thị form
        If Not _frmNguonTien.Visible Then
            bOldFlgIgnore = _flgIgnore
            If Not bOldFlgIgnore Then _flgIgnore = True

            ' _flgIgnore is raised while the popup is shown, the same way as in the save path.
            DoShowPopup(_frmNguonTien, sender, ShowPopupDirections.AlignedBottom)

            If Not bOldFlgIgnore Then _flgIgnore = False

            ' The bounds are saved each time the popup is opened from hidden.
            _frmNguonTienDefRect = _frmNguonTien.Bounds
        Else
            ' Clicking while the popup is visible switches it between minimized and normal.
            If _frmNguonTien.WindowState = FormWindowState.Minimized Then
                _frmNguonTien.WindowState = FormWindowState.Normal
            Else
                _frmNguonTien.WindowState = FormWindowState.Minimized
            End If
        End If
    End Sub

    Private Sub btnHoaDonDT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHoaDonDT.Click
        Dim frmHddt As frmXuatHoaDon
        Dim frmHddtTV As frmXuatHoaDonTT

        ' A setting of 1 opens frmXuatHoaDon with a wait cursor, which ShowFrmHddtDone resets once
        ' the window is shown. Any other value opens frmXuatHoaDonTT with no cursor change.
        If hddtXuatHDChungTcTcKhac = 1 Then
            SetCursor(Cursors.WaitCursor)

            frmHddt = New frmXuatHoaDon()
            frmHddt.NoiSuDung = HDDTHelper.NoiSuDungs.ThuChiKhac
            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac Then
                ' ThuKhac is passed as ThuKhac; every other type, ChiKhac included, is passed as
                ' ThuNhaThuoc.
                frmHddt.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuKhac
            Else
                frmHddt.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuNhaThuoc
            End If
            frmHddt.MaThuChiDef = MaThuChi
            frmHddt.SoPhieuTcKhacDef = SoPhieu
            frmHddt.StartPosition = FormStartPosition.CenterScreen
            AddHandler frmHddt.Shown, AddressOf ShowFrmHddtDone
            frmHddt.Show(Me)
        Else
            frmHddtTV = New frmXuatHoaDonTT()
            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac Then
                frmHddtTV.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuKhac
            Else
                frmHddtTV.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuNhaThuoc
            End If
            frmHddtTV.MaThuChiDef = MaThuChi
            frmHddtTV.SoPhieuDef = SoPhieu
            frmHddtTV.StartPosition = FormStartPosition.CenterScreen
            frmHddtTV.Show(Me)
        End If
    End Sub

    ' Nhấn nút thanh toán không tiền mặt
    Private Sub btnTtKhongTMat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTtKhongTMat.Click
        ' A null tienmat counts as False, so such a voucher is treated as non-cash and the payment
        ' window opens.
        If _rDortalorPhieu IsNot Nothing AndAlso Not CBool(IsDBNull(_rDortalorPhieu("tienmat"), False)) Then
            Dim fThanhToanKTM As LrSystemCore.WThanhToanKhongThienMat      ' form thanh toán
            Dim dl As Windows.Forms.DialogResult = DialogResult.Cancel

            fThanhToanKTM = New LrSystemCore.WThanhToanKhongThienMat(MaThuChi, SoPhieu, False, True)
            fThanhToanKTM.sMakcb = MaThuChi
            fThanhToanKTM.sSoPhieuChon = SoPhieu
            fThanhToanKTM.bTamUng = False
            fThanhToanKTM.bNhaThuoc = True
            OpenNewFormWBase(fThanhToanKTM, "", "", True, Nothing, dl, False)
            ' The voucher status is reloaded after the window closes, whatever the dialog result.
            ReLoad(Datas.TrangThaiPhieu, True)
        Else
            ErrorMessage("Phiếu này được thanh toán bằng hình thức thanh toán tiền mặt, bạn không thể dùng chức năng này.")
        End If
    End Sub

    Private Sub btnChonPhieuBH_Click(sender As Object, e As EventArgs) Handles btnChonPhieuBH.Click
        Dim frm As New frmChonDonHang(MaThuChi)
        Dim lstCp() As DataRow
        Dim dr As DataRow = Nothing, droChiPhiMoi As DataRow
        Dim iCount As Integer = 0

        ' A cancelled dialog is disposed and nothing is added.
        If frm.ShowDialog(Me) <> DialogResult.OK Then
            frm.Dispose()
            Exit Sub
        End If

        ' The chosen rows are taken before Dispose.
        lstCp = frm.GetDsChiPhiChon
        frm.Dispose()
        For Each drCp As DataRow In lstCp
            droChiPhiMoi = SrcChiTiet.NewRow

            droChiPhiMoi.Item("noidungtc") = drCp("tenhanghoa")

            ' The unit is matched by name in the unit column's data source. With no match,
            ' madonvitinh and tendonvitinh stay unset on the new line.
            dr = dtcDonViTinhTcKhac.DataSource.AsEnumerable.Where(Function(x As DataRow) x("tendonvitinh") = drCp("donvitinh")).FirstOrDefault
            If dr IsNot Nothing Then
                droChiPhiMoi.Item("madonvitinh") = dr("madonvitinh")
                droChiPhiMoi.Item("tendonvitinh") = drCp("donvitinh")
            End If
            droChiPhiMoi.Item("soluong") = (drCp("soluong"))
            droChiPhiMoi.Item("dongia") = drCp("dongia")
            droChiPhiMoi.Item("thanhtien") = drCp("thanhtien")

            droChiPhiMoi.Item("madonhang") = drCp("madonhang")
            droChiPhiMoi.Item("iddonhang") = drCp("id")

            SrcChiTiet.Rows.Add(droChiPhiMoi)
            ' Each line is saved as soon as it is added, one call per chosen row.
            Me.LuuChiTietTcKhac(droChiPhiMoi)
        Next

        ' The grid is repainted so that the lines added to the table appear.
        dtgChiTietTcKhac.Invalidate()
    End Sub

    Private Sub btnDieuChinhHD_Click(sender As Object, e As EventArgs) Handles btnDieuChinhHD.Click
        Dim frmDcHD As New frmDieuChinhHoaDon(frmDieuChinhHoaDon.UsageModes.DieuChinhHD, HDDTHelper.NoiSuDungs.ThuChiKhac)
        ' This mapping defaults the other way from the e-invoice button: ThuNhaThuoc stays
        ' ThuNhaThuoc, and every other type becomes ThuKhac.
        If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
            frmDcHD.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuNhaThuoc
        Else
            frmDcHD.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuKhac
        End If
        frmDcHD.MaThuChiKhacDef = Me.MaThuChi
        frmDcHD.SoPhieuTcKhacDef = SoPhieu
        AddHandler frmDcHD.Shown, AddressOf ShowFrmHddtDone
        ' The dialog is modal; when it closes, the voucher header and status are reloaded through
        ' FrmDieuChinhHoaDon_Closed.
        AddHandler frmDcHD.FormClosed, AddressOf FrmDieuChinhHoaDon_Closed
        frmDcHD.ShowDialog(Me)
        frmDcHD.Dispose()
    End Sub

    Private Sub btnThayTheHD_Click(sender As Object, e As EventArgs) Handles btnThayTheHD.Click
        Dim frmDcHD As New frmDieuChinhHoaDon(frmDieuChinhHoaDon.UsageModes.ThayTheHD, HDDTHelper.NoiSuDungs.ThuChiKhac)
        If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
            frmDcHD.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuNhaThuoc
        Else
            frmDcHD.NoiGoiCS = HDDTHelper.NoiGoiCSHDs.ThuKhac
        End If

        frmDcHD.MaThuChiKhacDef = Me.MaThuChi
        frmDcHD.SoPhieuTcKhacDef = SoPhieu
        ' Unlike the adjustment dialog, the replacement dialog gets no Shown or FormClosed
        ' handler, so nothing is reloaded after it closes.
        frmDcHD.ShowDialog(Me)
        frmDcHD.Dispose()
    End Sub

#Region "Bảng chi tiết giá bán lẻ nhà thuốc"

    ' Chuẩn bị dạng hiển thị trước khi tạo các ô trong chi tiết
    Private Sub dtgChiTiet_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgChiTiet.CellFormatting
        ' The button column always shows "...", whatever the bound value is.
        If e.ColumnIndex = dtcChiTiet.Index Then
            e.Value = "..."
        End If
    End Sub

    ' Chuẩn bị khi hiển thị tooltiptext của grid
    Private Sub dtgChiTiet_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dtgChiTiet.CellToolTipTextNeeded
        If e.ColumnIndex = dtcChiTiet.Index Then
            e.ToolTipText = "Xem nội dung phiếu bán lẻ"
        End If
    End Sub

    Private Sub dtgChiTiet_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgChiTiet.CellContentClick
        Dim dr As DataRow

        ' Only rows that grgChiTiet reports as content rows react to clicks.
        If e.ColumnIndex = dtcChiTiet.Index AndAlso grgChiTiet.IsContentRow(e.RowIndex) Then
            dr = CType(dtgChiTiet.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

            ' ThuNhaThuoc opens the retail sale by mabanle and ChiNhaThuoc opens the return by
            ' matralai; every other type gets the not-supported message.
            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                ' Nội dung bán lẻ Nhà thuốc
                ShowBanLe(CInt(dr.Item("mabanle")))
            ElseIf MaLoaiTcKhac = MaLoaiTcKhacs.ChiNhaThuoc Then
                ' Nội dung trả lại nhà thuốc
                ShowTraLaiBanLe(0, CInt(dr.Item("matralai")))
            Else
                ErrorMessage("Chức năng chưa được hỗ trợ")
            End If
        End If
    End Sub

#End Region

#Region "Bảng chi tiết thu chi khác"

    ' Chuẩn bị hiển thị giá trị mặc định cho dòng mới thêm vào
    Private Sub dtgChiTietTcKhac_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgChiTietTcKhac.CellFormatting
        ' The placeholder row shows blank quantity, price and amount cells instead of column
        ' default values.
        If e.RowIndex = dtgChiTietTcKhac.NewRowIndex AndAlso _
            (e.ColumnIndex = dtcSoLuongTcKhac.Index OrElse e.ColumnIndex = dtcDonGiaTcKhac.Index OrElse e.ColumnIndex = dtcThanhTienTcKhac.Index) Then
            e.Value = DBNull.Value
        End If
    End Sub

    ' Tính tổng tiền lập tức sau cập nhật giá trị trong các dòng chi tiết
    Private Sub dtgChiTietTcKhac_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgChiTietTcKhac.CellValidated
        Dim dr As DataRow

        'Kiểm tra thay đổi dữ liệu
        If IsViewMode OrElse _flgIgnore OrElse e.RowIndex = dtgChiTietTcKhac.NewRowIndex Then
            ' Nothing is recalculated in view mode, while _flgIgnore is raised, or on the
            ' placeholder row.
            Exit Sub	'Kết thúc hàm
        End If

        ' Recalculation applies only to ThuKhac and ChiKhac, and only when the quantity or price
        ' cell of a changed row was edited.
        If (MaLoaiTcKhac <> MaLoaiTcKhacs.ThuKhac AndAlso MaLoaiTcKhac <> MaLoaiTcKhacs.ChiKhac) Then
        ElseIf dtgChiTietTcKhac.IsCurrentRowDirty AndAlso (e.ColumnIndex = dtcSoLuongTcKhac.Index _
            OrElse e.ColumnIndex = dtcDonGiaTcKhac.Index) Then
            dr = dtgChiTietTcKhac.Rows(e.RowIndex).DataBoundItem.Row

            ' Các giá trị mặc định
            If IsDBNull(dr("soluong")) Then dr("soluong") = 1
            ' Empty quantity defaults to 1 and empty price to 0, so the amount is never computed
            ' from nulls.
            If IsDBNull(dr("dongia")) Then dr("dongia") = 0

            ' Quantity and price are each rounded before they are multiplied, and the product is
            ' rounded again. Example: quantity 2.5 with 2 decimals times price 10000 with 0
            ' decimals gives 25000, rounded to iDinhDangThanhTien_ decimals.
            dr.Item("thanhtien") = Round(Round(dr("soluong"), iDinhDangSoLuong_) * Round(dr("dongia"), iDinhDangGia_), iDinhDangThanhTien_)

            ' Cập nhật tổng số tiền
            TinhTongTienTcKhac()
        End If
    End Sub

    ' Cập nhật giá trị trong row trước khi validate
    Private Sub dtgChiTietTcKhac_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgChiTietTcKhac.RowValidating
        Dim sMsg As String, dr As DataRow

        ' Kiểm tra thay đổi dữ liệu
        If IsViewMode OrElse _flgIgnore OrElse e.RowIndex = dtgChiTietTcKhac.NewRowIndex Then Exit Sub

        dr = dtgChiTietTcKhac.Rows(e.RowIndex).DataBoundItem.Row

        ' Rows the user has not changed skip the check.
        If dr.RowState = DataRowState.Unchanged Then
            Exit Sub
        Else
            sMsg = ""

            If IsDBNull(dr("noidungtc")) Then
                ' Kiểm tra nội dung
                sMsg = "Nội dung không được phép để trống."
                ' Focus moves to the empty content cell, and Cancel below keeps the user on this
                ' row until it is filled in.
                dtgChiTietTcKhac.CurrentCell = dtgChiTietTcKhac.Rows(e.RowIndex).Cells(dtcNoiDungTcKhac.Index)
            Else
            End If
        End If

        ' Bắn thông báo
        If Not IsNullOrEmpty(sMsg) Then
            ErrorMessage(sMsg)
            e.Cancel = True
        End If
    End Sub


#End Region


    ''' <summary>The e-invoice windows are shown: the wait cursor set before opening them ends.</summary>
    Private Sub ShowFrmHddtDone(ByVal sender As Object, ByVal e As EventArgs)
        ' The cursor is reset to Default once the invoice window is shown, since the click handler
        ' set a wait cursor before opening it.
        SetCursor(Cursors.Default)
    End Sub

    ''' <summary>After an invoice adjustment the voucher's header and state are read again.</summary>
    Private Sub FrmDieuChinhHoaDon_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        ' Both the header and the status are requested in one reload.
        ReLoad(Datas.DortalorPhieu Or Datas.TrangThaiPhieu, True)
    End Sub

    ''' <summary>The retail sale and the retail return are screens of the pharmacy program, which is not part of this one.</summary>
    Private Sub ShowBanLe(ByVal mabanle As Integer)
        ' Both routines only show the not-supported message, the same one the grid click shows for
        ' other voucher types.
        ErrorMessage("Chức năng chưa được hỗ trợ")
    End Sub
    Private Sub ShowTraLaiBanLe(ByVal mabanle As Integer, ByVal matralai As Integer)
        ErrorMessage("Chức năng chưa được hỗ trợ")
    End Sub
End Class
