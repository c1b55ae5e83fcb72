' Loads and saves the data behind the form that records what a private health insurer pays for a
' patient visit, keyed by a visit code. DoGetData fills catalog menus, patient status,
' administrative details, private card details, money totals and the cost grid. It picks each
' section from bits in a Datas flag argument, then stores the visit code in form fields and
' buttons that the rest of the form reads. DoSaveData merges the user's edits in _tbChange into
' adjustment rows freshly read from the database, writes them back, logs an audit entry and asks
' for the patient's money totals to be recalculated. Both report errors through a ByRef message
' and return True only when that message ends up empty.
Imports LrHelperCore
Imports LrHelperCore.AppConstants
Imports LrComponents
Imports LrComponents.BenhNhanSelector
Imports LrDbUltility
Imports LrCommon
Imports LrSystemCore
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModDocSo
Imports LrSystemCore.ModCommon


Partial Public Class frmThanhToanBHYTTuNhan
    Inherits System.Windows.Forms.Form

#Region "Định nghĩa của form"
    ''' <summary>
    ''' Loads each section whose bit is set in data, in a fixed order. Any failure sets msg and
    ''' jumps to ExitSub, so later sections and the visit-code assignments at the end are skipped.
    ''' For example, passing DanhMuc Or ChiPhiBN reloads only the catalogs and the cost grid.
    ''' </summary>
    Private Function DoGetData(ByVal sMaKCB As String, _
                               Optional ByVal data As Datas = Datas.TatCa, Optional ByVal show As Boolean = True, _
                               Optional ByRef msg As String = "") As Boolean
        ' Remembers whether a wait cursor was already showing, so ExitSub resets the cursor only
        ' if this call set it.
        Dim bWaitCursor As Boolean = IsWaitCursor()
        Dim sDaChon As String
        Dim tbDanhMuc As DataTable
        If Not bWaitCursor Then SetCursor(Cursors.WaitCursor)
        ' Clears msg so the final return reflects only errors from this call.
        msg = ""
        'Load thông tin danh mục
        If (data And Datas.DanhMuc) Then
            'Lý do thay đổi chi phí
            tbDanhMuc = DB.LayBangTheoTen(TbNames.dmlydodc, msg, "malydodc <> -1")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục lý do điều chỉnh: " & msg
                GoTo ExitSub
            End If
            ' Keeps a private copy so the combo's source does not share rows with the table the DB
            ' call returned.
            _tbDmLyDoDc = tbDanhMuc.Copy()
            dtcLyDoDc.DataSource = _tbDmLyDoDc
            'Khoa
            tbDanhMuc = DB.LayBangTheoTen(TbNames.dmkk, msg, "maloaikk = " & ModEnumUlt.IntVal(LrHelperCore.MaLoaiKKs.Khoa))?.DefaultView.ToTable().Copy()
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh muc khoa: " & msg
                GoTo ExitSub
            End If
            'mnu khoa
            sDaChon = mtsKhoa.SelectedString
            mtsKhoa.DataSource = tbDanhMuc
            mtsKhoa.SelectedString = sDaChon
            If mtsKhoa.IsUnSelectedAll Then mtsKhoa.SelectAll()

            'Phòng
            tbDanhMuc = DB.StoredToDatatable("spgetdmphong", msg)?.DefaultView.ToTable.Copy()
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục phòng: " & msg
                GoTo ExitSub
            End If
            'mnu phòng
            sDaChon = mtsPhong.SelectedString
            mtsPhong.DataSource = tbDanhMuc
            mtsPhong.SelectedString = sDaChon
            If mtsPhong.IsUnSelectedAll Then mtsPhong.SelectAll()

            'Đơn nguyên
            tbDanhMuc = DB.StoredToDatatable("spgetdmdonnguyen", msg)?.DefaultView.ToTable.Copy()
            ' The flag is computed before the error check, so it is False both on a load error and
            ' when the catalog has no rows.
            _flgSdDonEvrofen = IsNullOrEmpty(msg) AndAlso tbDanhMuc IsNot Nothing AndAlso tbDanhMuc.Rows.Count > 0
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục đơn nguyên: " & msg
                GoTo ExitSub
            End If
            'mnu đơn nguyên
            sDaChon = mtsDonEvrofen.SelectedString
            mtsDonEvrofen.DataSource = tbDanhMuc
            mtsDonEvrofen.SelectedString = sDaChon
            If mtsDonEvrofen.IsUnSelectedAll Then mtsDonEvrofen.SelectAll()

            'khoản
            tbDanhMuc = DB.LayBangTheoTen(TbNames.dmkhoan, msg)?.DefaultView.ToTable.Copy()
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục khoản: " & msg
                GoTo ExitSub
            End If
            'mnu Khoản
            sDaChon = mtsKhoan.SelectedString
            mtsKhoan.DataSource = tbDanhMuc
            mtsKhoan.SelectedString = sDaChon
            If mtsKhoan.IsUnSelectedAll Then mtsKhoan.SelectAll()

            'Loại dịch vụ
            tbDanhMuc = DB.LayBangTheoTen(TbNames.dmloaidichvu, msg)?.DefaultView.ToTable.Copy()
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục loại dịch vụ: " & msg
                GoTo ExitSub
            End If
            'mnu Loại dịch vụ
            sDaChon = mtsLoaiDichVu.SelectedString
            mtsLoaiDichVu.DataSource = tbDanhMuc
            mtsLoaiDichVu.SelectedString = sDaChon
            If mtsLoaiDichVu.IsUnSelectedAll Then mtsLoaiDichVu.SelectAll()
        End If

        'Nạp trạng thái bệnh nhân
        If (data And Datas.TrangThaiBN) Then
            ' SetMaKCB may settle on a different code than the one passed, and the later sections
            ' use StInfo.MaKCB from here on.
            StInfo.SetMaKCB(sMaKCB, LrHelperCore.LayTrangThaiBNOptions.All_TrangThai, msg)
            If Not IsNullOrEmpty(msg) Then GoTo ExitSub
            sMaKCB = StInfo.MaKCB
        End If

        'Nạp thông tin hành chính
        If data And Datas.ThongTinHC Then
            ' If loading fails with an empty visit code, no message is set. The function then
            ' returns True but still skips every later section.
            If Not uctHanhChinh.NapBenhNhan(sMaKCB) Then
                If Not IsNullOrEmpty(sMaKCB) Then msg = "Lỗi khi nạp thông tin hành chính của bệnh nhân"
                GoTo ExitSub
            End If
        End If

        'Nạp dữ liệu tiền đối với BHYT tư nhân
        If ModEnumUlt.IsSetBitOf(Datas.BHYTTuNhan, data) Then
            'Chỉnh thông tin bảo hiểm y tế tư nhân
            Dim tb As DataTable = DB.StoredToDatatable(ProcNames.spgetthongtinbhyttunhan, msg, _
                                                            "makcb", SqlDbType.NVarChar, sMaKCB)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp thông tin BHYT tư nhân: " & msg
                GoTo ExitSub
            End If
            ' Clears the private-card panel first, so a visit with no card row does not keep the
            ' previous patient's values.
            WipeText(True, pnlBHTuNhan)
            'Chắc chắn chỉ có 1 dòng
            If tb.Rows.Count > 0 Then
                Dim dRow As DataRow = tb.Rows(0)
                txtSoTheBHTuNhan.Text = dRow("sothetunhan").ToString()
                ' A DBNull date shows as an empty box; otherwise it is formatted as
                ' day/month/year.
                txtHanTheTuNgay.Text = If(IsDBNull(dRow("tungay")), "", CDate(dRow("tungay")).ToString("dd/MM/yyyy"))
                txtHanTheDenNgay.Text = If(IsDBNull(dRow("denngay")), "", CDate(dRow("denngay")).ToString("dd/MM/yyyy"))
                txtTenCongTy.Text = dRow("tencongtybh").ToString()
            End If


            'Nạp dữ liệu thanh toán BH tư nhân theo tổng tiền
            tb = DB.LayBangTheoTen(TbNames.dieuchinh, msg, _
                                   "makcb = '" & Replace(sMaKCB, "'", "''") & "' AND maloaidc = 6" & _
                                   " AND mathanhtoanct IS NULL")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu thanh toán BH tư nhân theo tổng tiền: " & msg
                GoTo ExitSub
            End If
            Dim phanTram As Decimal = 0
            If tb.Rows.Count > 0 Then
                'Lấy dữ liệu từ truy vấn trả về
                phanTram = (-1) * tb.Rows(0)("sotien")
                'Cập nhật vào textbox
                chkThanhToanTong.Checked = True

            Else
                chkThanhToanTong.Checked = False
            End If
            txtTienCoDinh.Text = LrSystemCore.ModHieuSys.FormatNumber(phanTram, iDinhDangThanhTien_)
            ' The tooltip shows the amount written out in words.
            ToolTip.SetToolTip(txtTienCoDinh, DocSo(CStr(phanTram)))
        End If
        'Load thông tin tiền của bệnh nhân
        If ModEnumUlt.IsSetBitOf(Datas.DuLieuTienBN, data) Then
            If IsNullOrEmpty(sMaKCB) Then
                ' With no visit selected, the money boxes are cleared instead of queried.
                WipeText(True, False, txtTongChiPhi, txtTienPhaiNop, txtTienDaNop)
            Else
                _tbTienBN = DB.StoredToDatatable(ProcNames.spgettienbenhnhan, msg, _
                                                 "makcb", SqlDbType.NVarChar, sMaKCB)
                If Not IsNullOrEmpty(msg) OrElse _tbTienBN Is Nothing Then
                    msg = "Lỗi khi nạp dữ liệu chi phí bệnh nhân: " & IsNullOrEmpty(msg, "Dữ liệu Nothing")
                    GoTo ExitSub
                End If
                ' Only the first row of the totals table is read, and each total is shown with a
                ' tooltip in words.
                txtTongChiPhi.Text = LrSystemCore.ModHieuSys.FormatNumber(_tbTienBN.Rows(0)("tongchiphi"), _
                                                          iDinhDangThanhTien_, , iAnSo0VoNghiaTienTrenCacCs = 0)
                ToolTip.SetToolTip(txtTongChiPhi, DocSo(_tbTienBN.Rows(0)("tongchiphi")))
                txtTongPhaiNop.Text = LrSystemCore.ModHieuSys.FormatNumber(_tbTienBN.Rows(0)("tongpnop"), _
                                                          iDinhDangThanhTien_, , iAnSo0VoNghiaTienTrenCacCs = 0)
                ToolTip.SetToolTip(txtTongPhaiNop, DocSo(_tbTienBN.Rows(0)("tongpnop")))
                'Tiền điều chỉnh
                txtTienDieuChinh.Text = LrSystemCore.ModHieuSys.FormatNumber(_tbTienBN.Rows(0)("tongdieuchinh"), _
                                                          iDinhDangThanhTien_, , iAnSo0VoNghiaTienTrenCacCs = 0)
                ToolTip.SetToolTip(txtTienDieuChinh, DocSo(_tbTienBN.Rows(0)("tongdieuchinh")))
                'Do thay đổi giá trị tongclpnop sang âm nên phải đổi màu chữ
                txtTienPhaiNop.Text = LrSystemCore.ModHieuSys.FormatNumber(Math.Abs(_tbTienBN.Rows(0)("tongclpnop")), _
                                                          iDinhDangThanhTien_, , iAnSo0VoNghiaTienTrenCacCs = 0)
                ToolTip.SetToolTip(txtTienPhaiNop, DocSo(Math.Abs(_tbTienBN.Rows(0)("tongclpnop"))))

                txtTienDaNop.Text = LrSystemCore.ModHieuSys.FormatNumber(_tbTienBN.Rows(0)("tongdnop"), _
                                                          iDinhDangThanhTien_, , iAnSo0VoNghiaTienTrenCacCs = 0)
                ToolTip.SetToolTip(txtTienDaNop, DocSo(_tbTienBN.Rows(0)("tongdnop")))

                txtTienBH.Text = LrSystemCore.ModHieuSys.FormatNumber(_tbTienBN.Rows(0)("tongtienbhtt"), _
                                                          iDinhDangThanhTien_, , iAnSo0VoNghiaTienTrenCacCs = 0)
                ToolTip.SetToolTip(txtTienBH, DocSo(_tbTienBN.Rows(0)("tongtienbhtt")))

                ' A value of zero or more counts as still owed. For example, -200000 shows 200,000
                ' in blue under "Được T.Lại", while 0 shows red under "Còn P.Nộp".
                If _tbTienBN.Rows(0)("tongclpnop") >= 0 Then
                    lbPhaiNopThem.Text = "Còn P.Nộp"
                Else
                    lbPhaiNopThem.Text = "Được T.Lại"
                End If

                ToolTip.SetToolTip(lbPhaiNopThem, If(_tbTienBN.Rows(0)("tongclpnop") >= 0, _
                                                     "Tổng tiền bệnh nhân còn phải nộp.", _
                                                     "Tổng tiền bệnh nhân được trả lại."))

                txtTienPhaiNop.ForeColor = If(_tbTienBN.Rows(0)("tongclpnop") >= 0, Color.Red, Color.Blue)
            End If
        End If

        'Nạp danh sách chi phí
        If data And Datas.ChiPhiBN Then

            'Nạp thông tin chi tiết điều chỉnh
            Dim displayInfo As GridDisplayInfo = New GridDisplayInfo(dtgChiPhi)
            _tbDuLieuDcFull = DB.StoredToDatatable(ProcNames.spgetchiphibnbhyttunhan, msg, "makcb", SqlDbType.NVarChar, sMaKCB)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp chi phí của bệnh nhân: " & msg
                GoTo ExitSub
            End If
            ' Keeps an untouched copy of the loaded costs, separate from the table bound to the
            ' grid.
            _tbDuLieuDcBak = If(_tbDuLieuDcFull Is Nothing, Nothing, _tbDuLieuDcFull.Copy())
            ' Builds the voucher list from the distinct payment, voucher number and date
            ' combinations in the cost rows.
            _tbDsPhieu = If(_tbDuLieuDcFull Is Nothing, Nothing, New DataView(_tbDuLieuDcFull).ToTable(True, "mathanhtoan", "sophieu", "ngay"))
            SrcChiPhi = _tbDuLieuDcFull
            ' Remembers the voucher selected before rebinding; when nothing is selected it falls
            ' back to 0.
            Dim sophieu As Integer = CInt(IsNullOrEmpty(txtSoPhieu.SelectedValue, 0))

            If Not _tbDsPhieu Is Nothing Then
                Dim txtSoPhieucolumn As New DataColumn("txtsophieu", GetType(String))
                _tbDsPhieu.Columns.Add(txtSoPhieucolumn)
                ' Adds a text copy of each voucher number so the list can show the "Xem tất cả"
                ' label in the same column as real numbers.
                _tbDsPhieu.Rows.Cast(Of DataRow).ToList.ForEach(Sub(row) row("txtsophieu") = row("sophieu"))

                ' Inserts an "all vouchers" entry at the top with payment code 0.
                Dim tmpRow As DataRow = _tbDsPhieu.NewRow()
                tmpRow("mathanhtoan") = 0
                tmpRow("sophieu") = "Xem tất cả"
                tmpRow("txtsophieu") = "Xem tất cả"
                _tbDsPhieu.Rows.InsertAt(tmpRow, 0)
            End If

            txtSoPhieu.DataSource = _tbDsPhieu
            txtSoPhieu.SelectedValue = sophieu
            Dim sGiaTri As String = CStr(IsNullOrEmpty(txtSoPhieu.SelectedValue, ""))
            Dim iGiaTri As Integer = 0
            ' If the old selection is not in the new list or is not an integer, it falls back to
            ' 0, the "all" entry.
            If Not Integer.TryParse(sGiaTri, iGiaTri) Then
                txtSoPhieu.SelectedValue = 0
            End If
            'Sau khi đổ dữ liệu vào combobox mới thiết lập bộ lọc
            'vì trong đó có sử dụng đến combobox txtSoPhieu
            AdjustFilter()

            displayInfo.SetDisplayInfo(dtgChiPhi)
        End If

        'Thiết lập thông tin cho nút thanh toán. Chỉ thiết lập biến tham chiếu khác 0
        btnThanhToan.MaKCB = sMaKCB
        Me._MaKCB = sMaKCB
        ModSystem.sMakcbLink = _MaKCB

        btnInPhoi.MaKCB = sMaKCB

' Common exit for success and every error path: restores the cursor, then turns msg into the
' result.
ExitSub:
        If Not bWaitCursor Then SetCursor(Cursors.Default)

        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Writes the user's per-cost private-insurer amounts as adjustment rows of type BHYTTuNhanTra.
    ''' With no pending changes it does nothing and returns True only if the incoming msg is empty.
    ''' </summary>
    Private Function DoSaveData(Optional ByRef msg As String = "") As Boolean
        'Lưu dữ liệu chỉnh sửa của người dùng 
        If _tbChange Is Nothing Then Return IsNullOrEmpty(msg)
        Dim dbRow As DataRow

        ' Reloads the current adjustment rows for the visit (dctong False), so edits are merged
        ' against database state rather than what the grid showed.
        _tbDuLieuDc = DB.StoredToDatatable("spgetdulieudc", msg, _
                                               "makcb", SqlDbType.NVarChar, MaKCB, _
                                               "dctong", SqlDbType.Bit, False)
        If Not IsNullOrEmpty(msg) OrElse _tbDuLieuDc Is Nothing Then
            msg = "Lỗi khi nạp dữ liệu điều chỉnh: " & IsNullOrEmpty(msg, "Dữ liệu Nothing")
            Return False
        End If
        Dim s As String = ""
        For Each changeRow As DataRow In _tbChange.Rows
            'Lấy dòng cần update
            dbRow = _tbDuLieuDc.Rows.Cast(Of DataRow).Where(Function(row) _
                                                    (IsNull(row("ma1hs"), "") = IsNull(changeRow("ma1hs"), "") AndAlso _
                                                     row("mathanhtoan") = changeRow("mathanhtoan") AndAlso _
                                                     row("mathanhtoanct") = changeRow("mathanhtoanct") AndAlso _
                                                     row("maloaidc") = MaLoaiDcs.BHYTTuNhanTra)).FirstOrDefault()
            ' An empty amount means the user cleared it. An existing row is marked for deletion;
            ' if there is none, nothing happens.
            If IsNullOrEmpty(changeRow("tientunhanabs")) Then
                If Not dbRow Is Nothing Then
                    s &= vbCrLf & " - Xóa tiền BHYT tư nhân trả (" & _
                        LrSystemCore.ModHieuSys.FormatNumber(dbRow("sotien"), iDinhDangThanhTien_, , True) & ") trên chi phí " & LayTenChiPhi(changeRow)
                    dbRow.Delete()
                End If
            Else
                If dbRow Is Nothing Then
                    'Nhập tiền tư nhân trả
                    s &= vbCrLf & " - Nhập tiền BHYT tư nhân trả (" & _
                        LrSystemCore.ModHieuSys.FormatNumber(changeRow("tientunhan"), iDinhDangThanhTien_, , True) & ") trên chi phí " & LayTenChiPhi(changeRow)
                    'Tạo dòng này
                    dbRow = _tbDuLieuDc.NewRow()
                    ' The new row is added to the table before its fields are filled, and gets a
                    ' fresh key from fSinhMa.
                    _tbDuLieuDc.Rows.Add(dbRow)
                    dbRow("madieuchinh") = fSinhMa(TbNames.dieuchinh, "madieuchinh")
                    dbRow("makcb") = MaKCB
                    dbRow("mathanhtoan") = changeRow("mathanhtoan")
                    dbRow("mathanhtoanct") = changeRow("mathanhtoanct")
                    dbRow("maloaidc") = ModEnumUlt.IntVal(MaLoaiDcs.BHYTTuNhanTra)
                    'Các cột dưới đây không bắt buộc tồn tại
                    If _tbDuLieuDc.Columns.Contains("ct") Then dbRow("ct") = StInfo.NgayDangKy.ToString("yyMM")
                    If _tbDuLieuDc.Columns.Contains("ngay") Then dbRow("ngay") = ModLinhHel.Now()
                    If _tbDuLieuDc.Columns.Contains("manv") Then dbRow("manv") = iNguoiDungID_
                    If _tbDuLieuDc.Columns.Contains("ailam") Then dbRow("ailam") = LrHelperCore.AiLam()
                Else
                    'Sửa dòng cũ
                    s &= vbCrLf & " - Sửa tiền BHYT tư nhân trả chi tiết từ " & _
                        LrSystemCore.ModHieuSys.FormatNumber(dbRow("sotien"), iDinhDangThanhTien_, , True) & _
                        " thành " & LrSystemCore.ModHieuSys.FormatNumber(changeRow("tientunhan"), 2, , True) & " trên chi phí " & LayTenChiPhi(changeRow)
                End If

                ' Amount, percentage, reason and note are copied for both new and edited rows.
                dbRow("sotien") = changeRow("tientunhan")
                dbRow("phantram") = changeRow("phantramdc")
                dbRow("malydodc") = changeRow("malydodc")
                dbRow("ghichu") = changeRow("ghichu")
            End If
        Next
        ' Sends all added, modified and deleted rows of the adjustment table to the database in
        ' one call.
        DB.CNDatatable(_tbDuLieuDc, TbNames.dieuchinh, msg, True)
        If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi lưu dữ liệu tiền BHYT tư nhân trả: " & msg
        ' The audit text wraps the visit code in braces, lists each change line, and ends with
        ' success or the error. It is written whether or not the save worked.
        s = "{" & MaKCB & "} Thiết lập tiền BHYT tư nhân trả cho chi phí cho bệnh nhân: " & s & vbCrLf & _
            If(IsNullOrEmpty(msg), "thành công", "thất bại. Lỗi: " & msg)
        LuuVetNguoiDung(LrSystemCore.DuLieuLV.BenhNhan, s, KeyLuuVet)

        Dim sLoi As String = ""
        ' Recomputes the patient's stored money totals after the change. An error here is shown to
        ' the user but does not change the return value.
        ClsThanhToan.CapNhatDuLieuTienBN(MaKCB, sLoi)
        If Not IsNullOrEmpty(sLoi) Then
            ErrorMessage("Lỗi khi cập nhật dữ liệu tiền của bệnh nhân: " & sLoi)
        End If
        ' Signals the caller that data may have changed; this is set even when the save reported
        ' an error.
        _oDialogResult = DialogResult.Yes

        Return IsNullOrEmpty(msg)
    End Function

#End Region

End Class
