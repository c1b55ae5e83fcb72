' Reloads the parts of this voucher form chosen by the bit flags in data: lookup lists, the staff
' member's totals, the voucher list and its selection, the pending retail list, the voucher stub
' row, the funding-source subform, the detail table, the status fields and the administrative
' panel. Sections run in a fixed order, each only when its flag is set. A failed load writes a
' message into msg and jumps to EndSub, so later sections are skipped. The voucher id travels
' through every section in mathuchi, with Integer.MinValue meaning no voucher. The voucher-list
' section may replace that id, and the sections after it use the new value. The sections share
' state through _maKCB, _rDortalorPhieu, _tbChiTiet and SrcChiTiet.
Imports LrHelperCore
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModPrirenorCom
Imports LrSystemCore.ModPrirenorSys
Imports System.ComponentModel
Imports LrSystemCore

Partial Public Class frmThuChiKhac
    Inherits Form

#Region "Enums"
#End Region

#Region "GetData"
    ''' <summary>
    ''' Refreshes form data for voucher mathuchi, or for no voucher when it is Integer.MinValue. The
    ''' show flag decides whether the loaded detail table is also bound to SrcChiTiet. On return,
    ''' msg is empty unless a load failed. A false result from NapBenhNhan also ends the method
    ''' early, but leaves msg empty.
    ''' </summary>
    Private Sub DoGetData(ByVal mathuchi As Integer, Optional ByVal data As Datas = Datas.TatCa, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")
        ' Remembers whether the wait cursor was already showing, so that a call nested inside
        ' another busy operation does not reset the cursor at EndSub.
        Dim waitCursor As Boolean = IsWaitCursor()
        If Not waitCursor Then
            SetCursor(Cursors.WaitCursor)
        End If

        ' Cleared first because every section treats non-empty msg as failure, so stale text from
        ' the caller would abort the first load.
        msg = ""

        '- Danh mục
        If IsSetBitOf(Datas.DanhMuc, data) Then
            Dim val As Object = Nothing
            Dim tbLoai As New DataTable
            ' Builds a two-row val/txt table in memory for the voucher-type selector; no database
            ' call is involved.
            tbLoai.Columns.Add(New DataColumn("val", GetType(Integer)))
            tbLoai.Columns.Add(New DataColumn("txt", GetType(String)))
            Dim r As DataRow
            r = tbLoai.NewRow
            r("val") = 0
            r("txt") = "Bán lẻ"
            tbLoai.Rows.Add(r)
            r = tbLoai.NewRow
            r("val") = 1
            r("txt") = "Đơn ngoại viện"
            tbLoai.Rows.Add(r)

            ' The previous selection is saved and reapplied after rebinding. If nothing ends up
            ' selected, everything is selected, and the loads below then send no voucher-type
            ' filter, because they pass one only on a partial selection.
            Dim old As String = mtsLoaiPhieu.SelectedString
            mtsLoaiPhieu.DataSource = tbLoai
            mtsLoaiPhieu.SelectedString = old
            If mtsLoaiPhieu.IsUnSelectedAll Then mtsLoaiPhieu.SelectAll()

            '- Kho
            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ChiKhac Then
                Dim tb As DataTable = Nothing

                ' The unit lookup is loaded only for the ThuKhac and ChiKhac types.
                tb = DB.LayBangTheoTen(TbNames.dmdonvitinh, msg, , False, True, "", "")
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp danh mục đơn vị tính: " & msg
                    GoTo EndSub
                End If
                dtcDonViTinhTcKhac.DataSource = tb
            End If

            If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Then
                Dim tb As DataTable = Nothing

                ' The store list is filtered by "maloaikk = 1" and ordered by makk, tenkk, and it
                ' is loaded only for the ThuNhaThuoc type.
                tb = DB.LayBangTheoTen(TbNames.dmkk, msg, "maloaikk = 1", False, True, "makk, tenkk", "")
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp danh mục kho: " & msg
                    GoTo EndSub
                End If
                ' Uses the same pattern as the voucher-type selector: restore the old selection
                ' after rebinding, and fall back to select-all.
                val = mtsKhoXuat.SelectedString
                mtsKhoXuat.DataSource = tb
                mtsKhoXuat.SelectedString = CStr(val)
                If mtsKhoXuat.IsUnSelectedAll Then mtsKhoXuat.SelectAll()
            End If
        End If

        '- Thông tin thu chi
        If IsSetBitOf(Datas.ThongTinThuChi, data) Then
            ' Summary for the current user and voucher type; the fields below read the first row
            ' of the result.
            Dim tb As DataTable = DB.StoredToDatatable(ProcNames.spgetthongtinthuchikhacnv, msg, _
                                        New Object() {"manv", SqlDbType.NVarChar, iNguoiDungID_, _
                                                      "maloaitckhac", SqlDbType.Int, IntVal(MaLoaiTcKhac)})
            ' The empty Then branch is the success path. An error or a Nothing table gets a
            ' message, and when msg itself is empty the text "Dữ liệu Nothing" is used in its
            ' place.
            If IsNullOrEmpty(msg) AndAlso tb IsNot Nothing Then
            Else
                msg = "Lỗi khi nạp dữ liệu thu của nhân viên: " & IsNullOrEmpty(msg, "Dữ liệu Nothing")
                GoTo EndSub
            End If
            txtTenNhanVien.Text = tb.Rows(0)("tennv").ToString()
            txtTongPhieu.Text = tb.Rows(0)("tongphieu").ToString()
            ToolTip.SetToolTip(txtTongPhieu, DocSo(CStr(tb.Rows(0)("tongphieu"))))
            ' The total is rounded to iDinhDangTienTcKhac decimals and shown with that many
            ' digits, clamped at 0. For example, 1234.567 with a setting of 2 is rounded to
            ' 1234.57 before formatting.
            txtTongTien.Text = CStr(FormatNumber(Round(CDec(tb.Rows(0)("tongtien")), iDinhDangTienTcKhac), Math.Max(0, iDinhDangTienTcKhac), 0))
            ToolTip.SetToolTip(txtTongTien, DocSo(CStr(tb.Rows(0)("tongtien"))))
            ' Falls back to the logged-in user's name when the summary row gives none.
            If IsNullOrEmpty(txtTenNhanVien.Text) Then
                txtTenNhanVien.Text = sHoTenNguoiDung_
            End If
        End If

        '- Danh sách phiếu
        If IsSetBitOf(Datas.DanhSachPhieu, data) Then
            ' The date bounds are widened to the start and end of their days. An empty picker
            ' sends DBNull, which leaves that side of the range open. Staff filtering is applied
            ' only when bAiBanLeNguoiDoThu is set.
            Dim tbDs As DataTable = DB.StoredToDatatable(ProcNames.spgetdsphieuthuchikhac, msg, _
                                        New Object() {"tungay", SqlDbType.DateTime, If(IsNullOrEmpty(uctNgayLpTuNgay.Value), DBNull.Value, BeginOfDay(uctNgayLpTuNgay.Value)), _
                                                      "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(uctNgayLpDenNgay.Value), DBNull.Value, EndOfDay(uctNgayLpDenNgay.Value)), _
                                                      "maloaitckhac", SqlDbType.Int, IntVal(MaLoaiTcKhac), _
                                                      "manv", SqlDbType.NVarChar, If(bAiBanLeNguoiDoThu, iNguoiDungID_, DBNull.Value)})

            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách phiếu: " & msg
                GoTo EndSub
            End If

            ' When no voucher was requested, the last row of the new list becomes the target.
            If mathuchi = Integer.MinValue Then
                Dim nr As DataRow = If(tbDs Is Nothing, Nothing, tbDs.AsEnumerable.LastOrDefault)
                If nr IsNot Nothing Then
                    mathuchi = CInt(nr.Item("mathuchi"))
                End If
            End If
            ' The current row index is captured before SrcDsPhieu is replaced, because rebinding
            ' rebuilds the grid rows.
            Dim curRow As Integer = If(dtgDsPhieu.CurrentCell Is Nothing, Integer.MinValue, dtgDsPhieu.CurrentCell.RowIndex)
            SrcDsPhieu = tbDs
            ' Grid rows are matched through DefaultViewDsPhieu, because row indexes follow the
            ' view's order and not the table's. A DBNull id maps to Integer.MinValue, so it never
            ' matches a real id.
            Dim gridRow As DataGridViewRow = If(DefaultViewDsPhieu Is Nothing, Nothing, dtgDsPhieu.Rows.Cast(Of DataGridViewRow).Where(Function(u) CInt(IsDBNull(DefaultViewDsPhieu(u.Index)("mathuchi"), Integer.MinValue)) = mathuchi).FirstOrDefault)
            If gridRow Is Nothing Then
                ' If the target is not in the list, the old row index is reused when it is still
                ' in range; otherwise the last row is chosen. For example, if the target id has
                ' vanished, curRow is 3 and there are 10 rows, row 3 is selected and mathuchi
                ' becomes that row's id.
                gridRow = If(dtgDsPhieu.RowCount > 0, dtgDsPhieu.Rows(If(mathuchi = Integer.MinValue OrElse curRow < 0 OrElse curRow >= dtgDsPhieu.RowCount, _
                                                                         dtgDsPhieu.RowCount - 1, curRow)), Nothing)
                If gridRow IsNot Nothing Then
                    mathuchi = CInt(IsDBNull(SrcDsPhieu.DefaultView(gridRow.Index).Row("mathuchi"), Integer.MinValue))
                End If
            End If
            ' Keeps the column the user was on, or uses dtcSoPhieu when no cell was current.
            Dim col As DataGridViewColumn = If(dtgDsPhieu.CurrentCell Is Nothing, dtcSoPhieu, dtgDsPhieu.Columns(dtgDsPhieu.CurrentCell.ColumnIndex))
            ' Setting Nothing clears the current cell when the grid has no rows.
            dtgDsPhieu.CurrentCell = If(gridRow Is Nothing, Nothing, gridRow.Cells(col.Index))
        End If

        '- Danh sách bán lẻ chưa thu
        If IsSetBitOf(Datas.BanLeChuaThu, data) Then
            ' Reset here so that a failed load cannot leave an old patient code in place.
            _maKCB = ""
            Dim tbBl As DataTable = DB.StoredToDatatable(ProcNames.spgetdsbanlechuathu, msg, _
                                        New Object() {"tungay", SqlDbType.DateTime, If(IsNullOrEmpty(dtpTuNgayNT.Value), DBNull.Value, BeginOfDay(dtpTuNgayNT.Value)), _
                                                      "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(dtpDenNgayNT.Value), DBNull.Value, EndOfDay(dtpDenNgayNT.Value)), _
                                                      "mathuchi", SqlDbType.Int, DBNull.Value, _
                                                      "manv", SqlDbType.NVarChar, If(bAiBanLeNguoiDoThu, iNguoiDungID_, DBNull.Value), _
                                                      "loaiphieu", SqlDbType.NVarChar, If(mtsLoaiPhieu.Visible AndAlso mtsLoaiPhieu.IsIntermediateSelect, mtsLoaiPhieu.SelectedString, DBNull.Value), _
                                                      "makkxuat", SqlDbType.NVarChar, If(mtsKhoXuat.Visible AndAlso mtsKhoXuat.IsIntermediateSelect, mtsKhoXuat.SelectedString, DBNull.Value), _
                                                      "makcb", SqlDbType.NVarChar, txtMaKCB.Text})
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách phiếu bán lẻ chưa thu: " & msg
                GoTo EndSub
            End If
            Dim arr() As String = {}
            If tbBl IsNot Nothing Then
                ' Collects the distinct non-empty makcb values. _maKCB is set only when exactly
                ' one remains. For example, rows A, A and an empty one give "A", while rows A and
                ' B give "".
                arr = tbBl.AsEnumerable.Where(Function(r) Not IsNullOrEmpty(r.Item("makcb"))).Select(Function(r) r.Item("makcb").ToString()).Distinct.ToArray
            End If
            _maKCB = If(arr.Count = 1, arr(0), "")
            SrcChiTiet = tbBl
            ' Reapplies the grid filter after the new source is bound.
            AdjustFilter()
        End If

        '- CƯỠNG PHIẾU 
        If IsSetBitOf(Datas.DortalorPhieu, data) Then
            ' With no voucher, the stub row is cleared, and the bindings and totals below show
            ' blanks or zero.
            If mathuchi = Integer.MinValue Then
                _rDortalorPhieu = Nothing
            Else
                Dim tb As DataTable = DB.StoredToDatatable(ProcNames.spgetcuongphieuthuchikhac, msg, _
                                                        New Object() {"mathuchi", SqlDbType.Int, mathuchi, _
                                                                      "deleted", SqlDbType.Bit, False})
                If IsNullOrEmpty(msg) AndAlso tb IsNot Nothing Then
                Else
                    msg = "Lỗi khi nạp cuống phiếu: " & (IsNullOrEmpty(msg, "Dữ liệu Nothing."))
                    GoTo EndSub
                End If
                ' An empty result gets one blank row, so the bindings always have a row and every
                ' field reads DBNull.
                If tb.Rows.Count = 0 Then
                    Dim r As DataRow = tb.NewRow
                    tb.Rows.Add(r)
                End If
                _rDortalorPhieu = tb.Rows(0)
            End If
            ' Pushes the stub row's values into the controls on pnlDortalorPhieu.
            BindingPullData(_rDortalorPhieu, True, True, pnlDortalorPhieu)
            If (_rDortalorPhieu Is Nothing OrElse IsDBNull(_rDortalorPhieu("sotien"))) Then
                txtTienBangSo.Text = ""
            Else
                SetTienBangSo(CDec(_rDortalorPhieu.Item("sotien")))
            End If
            If (_rDortalorPhieu Is Nothing OrElse IsDBNull(_rDortalorPhieu("sotientamthu"))) Then
                txtTamThuTruoc.Text = ""
            Else
                SetSoTienTamThu(CDbl(_rDortalorPhieu("sotientamthu")))
            End If
            uctNgayLap.Value = If(_rDortalorPhieu Is Nothing OrElse IsDBNull(_rDortalorPhieu("ngay")), Nothing, _rDortalorPhieu("ngay"))
            ' TienPhieu falls back to 0 when there is no row or sotien is null; the change
            ' calculation below relies on it.
            TienPhieu = If(_rDortalorPhieu Is Nothing OrElse IsDBNull(_rDortalorPhieu("sotien")), 0, _rDortalorPhieu("sotien"))
            ' Guarded on the column, because the row's table may not carry sotientamthu.
            If _rDortalorPhieu IsNot Nothing AndAlso _rDortalorPhieu.Table.Columns.Contains("sotientamthu") Then
                _tienTamThu = If(_rDortalorPhieu Is Nothing OrElse IsDBNull(_rDortalorPhieu("sotientamthu")), 0, _rDortalorPhieu("sotientamthu"))
            End If
            If _rDortalorPhieu IsNot Nothing AndAlso _rDortalorPhieu.Table.Columns.Contains("sophieutamthu") AndAlso Not IsNullOrEmpty(_rDortalorPhieu("sophieutamthu")) Then
                lblTamThuTruoc.Text = _txtDaTamThuDef & " (" & _rDortalorPhieu("sophieutamthu").ToString & ")"
            Else
                lblTamThuTruoc.Text = _txtDaTamThuDef
            End If
            If Not _rDortalorPhieu Is Nothing AndAlso Not IsDBNull(_rDortalorPhieu("tienbndua")) Then
                Dim tienBnDua As Double = CDbl(_rDortalorPhieu("tienbndua"))
                ' When tientralai is null, change is derived as the amount paid minus TienPhieu.
                ' For example, 500000 paid on 450000 gives 50000 shown under "Trả lại", and 400000
                ' paid gives -50000, shown as 50000 under "Bệnh nhân nợ".
                Dim tienTraLai As Double = CDbl(IsDBNull(_rDortalorPhieu("tientralai"), tienBnDua - CDbl(TienPhieu)))
                txtTienBnDua.Text = FormatNumber(tienBnDua, 2, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                txtTienTraLai.Text = FormatNumber(Math.Abs(tienTraLai), 2, 0, True)
                ToolTip.SetToolTip(txtTienBnDua, DocSo(CStr(tienBnDua), True) & " đồng")
                ToolTip.SetToolTip(txtTienTraLai, DocSo(CStr(Math.Abs(tienTraLai)), True) & " đồng")
                If tienBnDua < CDbl(TienPhieu) Then
                    lblTienTraLai.Text = "Bệnh nhân nợ"
                Else
                    lblTienTraLai.Text = "Trả lại"
                End If
            Else
                txtTienBnDua.Text = ""
                txtTienTraLai.Text = ""
                lblTienTraLai.Text = "Trả lại"
            End If
            ' Refreshes the non-cash payment display after the stub row changes.
            HienThiTrangTtKhongTienMat()
        End If

        ' The funding-source subform is reloaded with the voucher id as it stands after the list
        ' section. Its number and trace key are set near the end of this method.
        If IsSetBitOf(Datas.NguonTien, data) AndAlso _frmNguonTien IsNot Nothing Then
            _frmNguonTien._MaThuChi = mathuchi
            _frmNguonTien.ReLoad()
        End If

        '- Chi tiết phiếu
        If IsSetBitOf(Datas.ChiTietPhieu, data) Then
            '- Nếu đang thêm phiếu hay chuẩn bị thêm phiếu thì đừng nạp chi tiết
            _maKCB = ""
            ' When the id is Integer.MinValue, _tbChiTiet is cleared and nothing is loaded.
            If Not mathuchi = Integer.MinValue Then

                ' The voucher type decides which detail query runs. The view-mode branches read a
                ' saved voucher's lines; the others read candidate rows within the date pickers'
                ' range.
                Select Case MaLoaiTcKhac
                    Case MaLoaiTcKhacs.ChiKhac, MaLoaiTcKhacs.ThuKhac
                        _tbChiTiet = DB.StoredToDatatable(ProcNames.spgetchitiettckhac, msg, New Object() {"mathuchi", SqlDbType.Int, mathuchi})
                        If Not IsNullOrEmpty(msg) Then
                            msg = "Lỗi khi nạp chi tiết thu chi khác: " & msg
                            GoTo EndSub
                        End If

                        ' Column defaults make each newly added detail row start with quantity 1
                        ' and zero price and amount.
                        _tbChiTiet.Columns("soluong").DefaultValue = 1
                        _tbChiTiet.Columns("dongia").DefaultValue = 0
                        _tbChiTiet.Columns("thanhtien").DefaultValue = 0

                    Case MaLoaiTcKhacs.ThuBanLe
                        If IsViewMode Then
                            _tbChiTiet = DB.StoredToDatatable(ProcNames.spgetchitietthuchibanle, msg, New Object() {"mathuchi", SqlDbType.Int, mathuchi})
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi nạp chi tiết thu tiền: " & msg
                                GoTo EndSub
                            End If
                            ' SrcChiTiet still holds the previous table here, because the new
                            ' _tbChiTiet is bound only after this Select. _maKCB therefore comes
                            ' from the rows shown before this reload.
                            Dim arr() As String = Nothing
                            If SrcChiTiet Is Nothing OrElse Not SrcChiTiet.Columns.Contains("makcb") Then
                                arr = New String() {}
                            Else
                                arr = SrcChiTiet.AsEnumerable.Select(Function(r) r.Item("makcb").ToString()).Distinct.ToArray
                            End If
                            _maKCB = If(arr.Count = 1, arr(0), "")
                        Else
                            _tbChiTiet = DB.StoredToDatatable(ProcNames.spgetdsbanlechuathu, msg, _
                                                        New Object() {"tungay", SqlDbType.DateTime, If(IsNullOrEmpty(dtpTuNgayNT.Value), DBNull.Value, BeginOfDay(dtpTuNgayNT.Value)), _
                                                                      "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(dtpDenNgayNT.Value), DBNull.Value, EndOfDay(dtpDenNgayNT.Value)), _
                                                                      "mathuchi", SqlDbType.Int, If(AccessFlag = AccessFlags.Opened, DBNull.Value, mathuchi), _
                                                                      "napptthue", SqlDbType.Bit, iTdTachPhieuThuNhaThuoc = 1, _
                                                                      "manv", SqlDbType.NVarChar, If(bAiBanLeNguoiDoThu, iNguoiDungID_, DBNull.Value), _
                                                                      "loaiphieu", SqlDbType.NVarChar, If(mtsLoaiPhieu.Visible AndAlso mtsLoaiPhieu.IsIntermediateSelect, mtsLoaiPhieu.SelectedString, DBNull.Value), _
                                                                      "makkxuat", SqlDbType.NVarChar, If(mtsKhoXuat.Visible AndAlso mtsKhoXuat.IsIntermediateSelect, mtsKhoXuat.SelectedString, DBNull.Value), _
                                                                      "makcb", SqlDbType.NVarChar, txtMaKCB.Text})
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi nạp danh sách phiếu bán lẻ chưa thu: " & msg
                                GoTo EndSub
                            End If
                            Dim arr() As String = Nothing
                            If SrcChiTiet Is Nothing OrElse Not SrcChiTiet.Columns.Contains("makcb") Then
                                arr = New String() {}
                            Else
                                ' When the table has a chon column, only checked rows count toward
                                ' the single patient code.
                                If Not SrcChiTiet.Columns.Contains("chon") Then
                                    arr = SrcChiTiet.AsEnumerable.Select(Function(r) r.Item("makcb").ToString()).Distinct.ToArray
                                Else
                                    arr = SrcChiTiet.AsEnumerable.Where(Function(r) CBool(r.Item("chon"))).Select(Function(r) r.Item("makcb").ToString()).Distinct.ToArray
                                End If
                            End If
                            _maKCB = If(arr.Count = 1, arr(0), "")
                        End If

                    ' Same pattern as ThuBanLe, using the return-voucher queries, which have fewer
                    ' filters.
                    Case MaLoaiTcKhacs.TraLaiBanLe
                        If IsViewMode Then
                            _tbChiTiet = DB.StoredToDatatable(ProcNames.spgetchitietthuchibanletl, msg, New Object() {"mathuchi", SqlDbType.Int, mathuchi})
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi nạp chi tiết phiếu: " & msg
                                GoTo EndSub
                            End If
                            Dim arr() As String = Nothing
                            If SrcChiTiet Is Nothing OrElse Not SrcChiTiet.Columns.Contains("makcb") Then
                                arr = New String() {}
                            Else
                                arr = SrcChiTiet.AsEnumerable.Select(Function(r) r.Item("makcb").ToString()).Distinct.ToArray
                            End If
                            _maKCB = If(arr.Count = 1, arr(0), "")
                        Else
                            _tbChiTiet = DB.StoredToDatatable(ProcNames.spgetdsphieubanletl, msg, _
                                                        New Object() {"tungay", SqlDbType.DateTime, If(IsNullOrEmpty(dtpTuNgayNT.Value), DBNull.Value, BeginOfDay(dtpTuNgayNT.Value)), _
                                                                      "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(dtpDenNgayNT.Value), DBNull.Value, EndOfDay(dtpDenNgayNT.Value)), _
                                                                      "mathuchi", SqlDbType.Int, If(AccessFlag = AccessFlags.Opened, DBNull.Value, mathuchi)})
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi nạp danh sách phiếu trả lại: " & msg
                                GoTo EndSub
                            End If

                            Dim arr() As String = Nothing
                            If SrcChiTiet Is Nothing OrElse Not SrcChiTiet.Columns.Contains("makcb") Then
                                arr = New String() {}
                            Else
                                If Not SrcChiTiet.Columns.Contains("chon") Then
                                    arr = SrcChiTiet.AsEnumerable.Select(Function(r) r.Item("makcb").ToString()).Distinct.ToArray
                                Else
                                    arr = SrcChiTiet.AsEnumerable.Where(Function(r) CBool(r.Item("chon"))).Select(Function(r) r.Item("makcb").ToString()).Distinct.ToArray
                                End If
                            End If
                            _maKCB = If(arr.Count = 1, arr(0), "")
                        End If

                    ' The two package types share one view-mode query. Outside view mode, the
                    ' registration query is chosen by direction.
                    Case MaLoaiTcKhacs.ChiGoiThaiSan, MaLoaiTcKhacs.ThuGoiThaiSan
                        If IsViewMode Then
                            _tbChiTiet = DB.StoredToDatatable(ProcNames.spgetchitietthuchigoi, msg, New Object() {"mathuchi", SqlDbType.Int, mathuchi})
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi nạp danh sách gói thai sản: " & msg
                                GoTo EndSub
                            End If
                        Else
                            Dim sql As String = ""
                            If MaLoaiTcKhac = MaLoaiTcKhacs.ChiGoiThaiSan Then
                                sql = ProcNames.spgetdangkygoichuachi
                            Else
                                sql = ProcNames.spgetdangkygoichuathu
                            End If
                            ' Unlike the other branches, the date bounds here are passed without
                            ' an empty check.
                            _tbChiTiet = DB.StoredToDatatable(sql, msg, _
                                                        New Object() {"tungay", SqlDbType.DateTime, BeginOfDay(dtpTuNgayGoiTs.Value), _
                                                                      "denngay", SqlDbType.DateTime, EndOfDay(dtpDenNgayGoiTs.Value), _
                                                                      "madangky", SqlDbType.NVarChar, txtMaGoi.Text, _
                                                                      "mathuchi", SqlDbType.Int, mathuchi})
                            If Not IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi nạp danh sách gói thai sản: " & msg
                                GoTo EndSub
                            End If
                        End If
                End Select
            Else
                _tbChiTiet = Nothing
            End If
            ' With show False, the details are only kept in _tbChiTiet, and the grid keeps its
            ' current source.
            If show Then
                SrcChiTiet = _tbChiTiet
            End If
        End If

        '- Trạng thái phiếu
        If IsSetBitOf(Datas.TrangThaiPhieu, data) Then
            ' Runs only for a voucher that is not opened and already has a stub row. It updates
            ' status columns of that row in place, without rebinding the panel.
            If Not AccessFlag = AccessFlags.Opened AndAlso Not _rDortalorPhieu Is Nothing Then
                Dim tb As DataTable = DB.StoredToDatatable(ProcNames.spgetcuongphieuthuchikhac, msg, _
                                                        New Object() {"mathuchi", SqlDbType.Int, mathuchi, _
                                                                      "deleted", SqlDbType.Bit, False})
                If IsNullOrEmpty(msg) AndAlso tb IsNot Nothing Then
                Else
                    msg = "Lỗi khi nạp cuống phiếu: " & (IsNullOrEmpty(msg, "Dữ liệu Nothing."))
                    GoTo EndSub
                End If
                ' An empty result yields Nothing, so every status column below is set to DBNull.
                Dim r As DataRow = If(tb Is Nothing OrElse tb.Rows.Count <= 0, Nothing, tb.Rows.Item(0))

                _rDortalorPhieu("dakhoaso") = If(r Is Nothing, DBNull.Value, r("dakhoaso"))
                _rDortalorPhieu("dakhoaca") = If(r Is Nothing, DBNull.Value, r("dakhoaca"))
                _rDortalorPhieu("makhoaca") = If(r Is Nothing, DBNull.Value, r("makhoaca"))
                _rDortalorPhieu("daguiduyethuy") = If(r Is Nothing, DBNull.Value, r("daguiduyethuy"))
                _rDortalorPhieu("manvguiduyethuy") = If(r Is Nothing, DBNull.Value, r("manvguiduyethuy"))
                _rDortalorPhieu("ngayguiduyethuy") = If(r Is Nothing, DBNull.Value, r("ngayguiduyethuy"))
                _rDortalorPhieu("aiguiduyethuy") = If(r Is Nothing, DBNull.Value, r("aiguiduyethuy"))
                _rDortalorPhieu("daduyethuy") = If(r Is Nothing, DBNull.Value, r("daduyethuy"))
                _rDortalorPhieu("manvduyethuy") = If(r Is Nothing, DBNull.Value, r("manvduyethuy"))
                _rDortalorPhieu("ngayduyethuy") = If(r Is Nothing, DBNull.Value, r("ngayduyethuy"))
                _rDortalorPhieu("aiduyethuy") = If(r Is Nothing, DBNull.Value, r("aiduyethuy"))
                ' These columns are copied only when the stub row's table has them.
                If _rDortalorPhieu.Table.Columns.Contains("tienmat") Then
                    _rDortalorPhieu("tienmat") = If(r Is Nothing, DBNull.Value, r("tienmat"))
                End If
                If _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat") Then
                    _rDortalorPhieu("dattkhongtienmat") = If(r Is Nothing, DBNull.Value, r("dattkhongtienmat"))
                    _rDortalorPhieu("keyttkhongtienmat") = If(r Is Nothing, DBNull.Value, r("keyttkhongtienmat"))
                End If
                HienThiTrangTtKhongTienMat()
            End If
        End If

        '- Thông tin BHYT / Udid
        If IsSetBitOf(Datas.ThongTinHC, data) AndAlso Not _uctHanhChinh Is Nothing Then
            ' Uses the _maKCB set earlier in this call. If neither detail section ran, the value
            ' left by an earlier call is used.
            If Not _uctHanhChinh.NapBenhNhan(_maKCB) Then
                GoTo EndSub
            End If
        End If

        ' Stores the final id, which the voucher-list section may have changed from the one passed
        ' in.
        _MaThuChi = mathuchi
        ' The print button is keyed on SoPhieu, which is read after the reloads above.
        btnInPhieu.KeyData = SoPhieu

        ' The voucher number and trace key are passed to the subform only after _MaThuChi has been
        ' updated.
        If IsSetBitOf(Datas.NguonTien, data) AndAlso _frmNguonTien IsNot Nothing Then
            _frmNguonTien.SoPhieu = SoPhieu
            _frmNguonTien.KeyLuuVet = KeyLuuVet
        End If

' Every failure path jumps here. The cursor is restored only if this call set it.
EndSub:
        If Not waitCursor Then
            SetCursor(Cursors.Default)
        End If
    End Sub
#End Region

End Class
