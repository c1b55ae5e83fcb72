' Loads the selected payment slip for this form and sets which controls are enabled to match the
' current view mode. DoGetData runs one stored-procedure section for each Datas flag present in
' data, in a fixed order: slip list, header, detail lines, helper data, money, then summary.
' Sections share msg, _rDortalorPhieu, _rTienBN and the maThanhToanXa argument. A failing section
' jumps to DO_EXIT, which skips every later section. InitInterface reads IsViewMode,
' _eFlgViewMode, MaThanhToanXa and DaThanhToan, so it should run after a load or mode change.
Imports LrSystemCore
Partial Public Class frmThanhToanXa
    Inherits Form
#Region "Code custom"

#Region "Load data"
    ''' <summary>
    ''' maThanhToanXa of Integer.MinValue means no slip was given. Integer.MinValue is also the
    ''' value kept when no slip can be found. msg returns an empty string on success or a prefixed
    ''' error text on failure.
    ''' </summary>
    Private Sub DoGetData(Optional ByVal maThanhToanXa As Integer = Integer.MinValue, _
                        Optional ByVal data As Datas = Datas.TatCa, _
                        Optional ByVal show As Boolean = True, _
                        Optional ByRef msg As String = "")
        ' The cursor is switched only when it is not already a wait cursor, so a nested call
        ' leaves the restore to the outer caller.
        Dim setCursor As Boolean = Not ModPrirenorSys.IsWaitCursor
        If setCursor Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        ' msg is cleared before the first section, so an error text can only come from this call.
        ' A non-empty msg after any query is the failure signal.
        msg = ""

        'Load dữ liệu danh sách phiếu
        If ModEnumUlt.IsSetBitOf(Datas.DanhSachPhieu, data) Then
            ' A blank date box sends DBNull. A filled one is widened to the start or end of its
            ' day, so a range of one day covers the whole day.
            Dim tb As DataTable = duLieuLamViec_.StoredToDatatable("spgetdsphieuxa", msg, _
                                                          "tungay", SqlDbType.DateTime, If(ModPrirenorSys.IsNullOrEmpty(uctTuNgay.Value), DBNull.Value, ModPrirenorSys.BeginOfDay(uctTuNgay.Value)), _
                                                          "denngay", SqlDbType.DateTime, If(ModPrirenorSys.IsNullOrEmpty(uctDenNgay.Value), DBNull.Value, ModPrirenorSys.EndOfDay(uctDenNgay.Value)), _
                                                          "manoidangky", SqlDbType.Int, DBNull.Value)
            ' A load fails on either an error text or a Nothing table. IsNullOrEmpty(msg, ...)
            ' supplies the fallback text when only the table is missing.
            If Not ModPrirenorSys.IsNullOrEmpty(msg) OrElse tb Is Nothing Then
                msg = "Lỗi khi nạp danh sách phiếu: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo DO_EXIT
            End If


            ' With no id requested, the last row of the fresh list is used, so the newest slip is
            ' selected by default. An empty list leaves the id at Integer.MinValue.
            If maThanhToanXa = Integer.MinValue Then
                Dim row As DataRow = tb?.AsEnumerable.LastOrDefault
                If row IsNot Nothing Then maThanhToanXa = row("mathanhtoanxa")
            End If
            SrcDsPhieu = tb

            '++ Chọn dòng dữ liệu trên lưới
            Dim rowCurrent As Integer = If(dtgDsPhieu.CurrentCell Is Nothing, Integer.MinValue, dtgDsPhieu.CurrentCell.RowIndex)
            ' Grid rows are matched to slips through SrcDsPhieu.DefaultView at the same index,
            ' which relies on the grid showing the view's rows in the same order.
            Dim dtgRow As DataGridViewRow = If(DefaultViewDs Is Nothing, Nothing, dtgDsPhieu.Rows.Cast(Of DataGridViewRow).Where(Function(r) CInt(SrcDsPhieu.DefaultView(r.Index).Row("mathanhtoanxa")) = maThanhToanXa).FirstOrDefault)
            If dtgRow Is Nothing AndAlso dtgDsPhieu.RowCount > 0 Then
                ' When the requested slip is not in the grid, the last row at or above the
                ' previous row index is chosen. Example: if row 5 was current and the grid now has
                ' 3 rows, rows 0 to 2 all qualify, so row 2 is selected. With no previous cell,
                ' the last row is chosen.
                dtgRow = dtgDsPhieu.Rows.Cast(Of DataGridViewRow).Where(Function(r) rowCurrent = Integer.MinValue OrElse rowCurrent >= r.Index).LastOrDefault
                ' The id is replaced by the fallback row's slip, so the sections below load the
                ' slip that is actually selected.
                If dtgRow IsNot Nothing Then maThanhToanXa = SrcDsPhieu.DefaultView(dtgRow.Index).Row("maThanhToanXa")
            End If

            ' The previously focused column is kept, and dtcSoPhieu is used when no cell was
            ' current.
            Dim _colLast As DataGridViewColumn = If(dtgDsPhieu.CurrentCell Is Nothing, dtcSoPhieu, dtgDsPhieu.Columns(dtgDsPhieu.CurrentCell.ColumnIndex))
            ' With no matching row the current cell is cleared rather than left on a row of the
            ' old list.
            dtgDsPhieu.CurrentCell = If(dtgRow Is Nothing, Nothing, dtgRow.Cells(_colLast.Index))
            '--
        End If

        'Nạp dữ liệu cuống phiếu
        If ModEnumUlt.IsSetBitOf(Datas.DortalorPhieu, data) Then
            ' The header is queried even when maThanhToanXa is still Integer.MinValue. The
            ' blank-row rule below then handles the empty result.
            Dim tb As DataTable = duLieuLamViec_.StoredToDatatable("spgetcpthanhtoanxa", msg, _
                                                               "mathanhtoanxa", SqlDbType.Int, maThanhToanXa)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) OrElse tb Is Nothing Then
                msg = "Lỗi khi nạp cuống phiếu: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo DO_EXIT
            End If

            ' An empty result still gets one blank row, so the bound panels always have a row and
            ' _rDortalorPhieu is never Nothing after this point.
            If tb.Rows.Count = 0 Then tb.Rows.Add(tb.NewRow)
            _rDortalorPhieu = tb.Rows(0)

            'Binding dữ liệu
            ModPrirenorCom.BindingPullData(pnlDortalorPhieu, _rDortalorPhieu, True)
            ' This binds whatever _rTienBN currently holds. The money section further down rebinds
            ' the panel when DuLieuTien is also requested.
            ModPrirenorCom.BindingPullData(pnlCacLoaiTien, _rTienBN, True)

            ' DBNull is mapped to Nothing for date controls and to "" for text boxes, so the
            ' controls never receive DBNull.
            uctNgayLap.Value = ModPrirenorSys.IsDBNull(_rDortalorPhieu("ngay"), Nothing)
            uctNgayTT.Value = ModPrirenorSys.IsDBNull(_rDortalorPhieu("ngaytt"), Nothing)
            txtMaQuyenLoi.Text = ModPrirenorSys.IsDBNull(_rDortalorPhieu("maquyenloi"), "")
            txtSoLuot.Text = ModPrirenorSys.IsDBNull(_rDortalorPhieu("soluotbn"), "")
            ' Combo selections are pushed only in edit mode. In view mode the combos keep their
            ' earlier values.
            If Not IsViewMode Then
                txtTuyenDuoi.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("matuyenduoi"), Nothing)
                txtNoiDangKy.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("manoidangky"), Nothing)
                txtDoiTuong.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("madoituong"), Nothing)
                txtDangDieuTri.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("dangdieutri"), Nothing)
                txtNhomThe.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("manhomthe"), Nothing)
                txtMaThe.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("mathe"), Nothing)
                txtMaQuyenLoi.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("maquyenloi"), Nothing)
                txtNoiCap.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("manoicapthe"), Nothing)
                txtTuyenDangKy.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("matuyendangky"), Nothing)
                txtNguoiThanhToan.SelectedValue = ModPrirenorSys.IsDBNull(_rDortalorPhieu("nguoithanhtoan"), Nothing)
            End If


            ' After binding, every text box in the money panel is reformatted with FormatNumber,
            ' which adds digit grouping to the bound raw numbers.
            Dim childControls As Control() = ModPrirenorSys.GetAllChild(pnlCacLoaiTien, GetType(TextBox))
            childControls.Cast(Of TextBox).ToList.ForEach(Sub(t As TextBox)
                                                              t.Text = FormatNumber(t.Text)

                                                          End Sub)

        End If

        'Nạp dữ liệu chi tiết phiếu
        If ModEnumUlt.IsSetBitOf(Datas.ChiTietPhieu, data) Then
            ' The detail table is always kept in _tbChiTiet, but the grid is rebound only when
            ' show is True.
            _tbChiTiet = duLieuLamViec_.StoredToDatatable("spgetctthanhtoanxa", msg, "mathanhtoanxa", SqlDbType.Int, maThanhToanXa)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) OrElse _tbChiTiet Is Nothing Then
                msg = "Lỗi khi nạp chi tiết phiếu: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo DO_EXIT
            End If
            ' Passing show = False refreshes the stored detail table without replacing what the
            ' grid displays.
            If show Then SrcChiTiet = _tbChiTiet
        End If

        'Nạp dữ liệu tiện ích
        If ModEnumUlt.IsSetBitOf(Datas.DuLieuTienIch, data) Then
            ' Reads _rDortalorPhieu, so the header must have been loaded by this call or an earlier
            ' one.
            Dim tb As DataTable = _
                duLieuLamViec_.StoredToDatatable("spgettienichxa", msg, _
                                             "madoituong", SqlDbType.Int, ModPrirenorSys.IsNullOrEmpty(txtDoiTuong.SelectedValue, Integer.MinValue), _
                                             "noitru", SqlDbType.Bit, (txtDangDieuTri.SelectedValue Is Nothing OrElse DBNull.Value.Equals(txtDangDieuTri.SelectedValue) OrElse txtDangDieuTri.SelectedValue = IntVal(DangDieuTri.NoiTru)), _
                                             "makhoan", SqlDbType.Int, _maKhoanHT, _
                                             "makk", SqlDbType.Int, _rDortalorPhieu("matuyenduoi"), _
                                             "ngayke", SqlDbType.DateTime, _rDortalorPhieu("ngay"))
            ' Unlike the other sections, this one tests only msg. On error SrcTienIch is cleared,
            ' so no old helper list stays attached.
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu tiện ích: " & msg
                SrcTienIch = Nothing
                GoTo DO_EXIT
            End If
            SrcTienIch = tb
        End If

        'Nạp dữ liệu dữ liệu tiền
        If ModEnumUlt.IsSetBitOf(Datas.DuLieuTien, data) Then
            ' Both date parameters are DBNull, so the money figures are selected by slip id alone.
            Dim tb As DataTable = duLieuLamViec_.StoredToDatatable(
                "spgettienthanhtoanxa", msg,
                "tungay", SqlDbType.DateTime, DBNull.Value,
                "denngay", SqlDbType.DateTime, DBNull.Value,
                "mathanhtoanxa", SqlDbType.Int, maThanhToanXa)

            If Not ModPrirenorSys.IsNullOrEmpty(msg) OrElse (tb Is Nothing) Then
                msg = "Lỗi khi nạp dữ liệu tiền: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo DO_EXIT
            End If

            tb.Columns.Cast(Of DataColumn).ToList.ForEach(Sub(c As DataColumn)
                                                              Mode = c.ColumnName
                                                          End Sub)

            ' An empty result sets _rTienBN to Nothing. The binding below and any later header
            ' load then bind Nothing to the money panel.
            _rTienBN = If(tb.Rows.Count = 0, Nothing, tb.Rows(0))

            'Binding dữ liệu
            ModPrirenorCom.BindingPullData(pnlCacLoaiTien, _rTienBN, True)
        End If

        'Nạp chi phí tổng hợp
        If ModEnumUlt.IsSetBitOf(Datas.ChiPhiTongHop, data) Then
            ' For each multi-select filter, "select all" sends DBNull in place of the joined
            ' selection string.
            Dim ds As DataSet = duLieuLamViec_.StoredToDataset("spgetthanhtoanxath", msg,
                                                          "tungay", SqlDbType.DateTime, uctNgayLapTu.Value,
                                                          "denngay", SqlDbType.DateTime, uctNgayLapDen.Value,
                                                          "matuyenduoi", SqlDbType.NVarChar, If(mtsTuyenDuoi.IsSelectedAll, DBNull.Value, mtsTuyenDuoi.SelectedString),
                                                          "matuyendangky", SqlDbType.NVarChar, If(mtsTuyenDangKy.IsSelectedAll, DBNull.Value, mtsTuyenDangKy.SelectedString),
                                                          "madoituong", SqlDbType.NVarChar, If(mtsDoiTuong.IsSelectedAll, DBNull.Value, mtsDoiTuong.SelectedString),
                                                          "dangdieutri", SqlDbType.NVarChar, If(mtsDangDieuTri.IsSelectedAll, DBNull.Value, mtsDangDieuTri.SelectedString),
                                                          "manhomthe", SqlDbType.NVarChar, If(mtsNhomThe.IsSelectedAll, DBNull.Value, mtsNhomThe.SelectedString),
                                                          "mathe", SqlDbType.NVarChar, If(mtsMaThe.IsSelectedAll, DBNull.Value, mtsMaThe.SelectedString),
                                                          "maquyenloi", SqlDbType.NVarChar, If(mtsMaQuyenLoi.IsSelectedAll, DBNull.Value, mtsMaQuyenLoi.SelectedString),
                                                          "manoicapthe", SqlDbType.NVarChar, If(mtsNoiCapThe.IsSelectedAll, DBNull.Value, mtsNoiCapThe.SelectedString),
                                                          "manoidangky", SqlDbType.NVarChar, If(mtsNoiDKKCB.IsSelectedAll, DBNull.Value, mtsNoiDKKCB.SelectedString))
            If Not ModPrirenorSys.IsNullOrEmpty(msg) OrElse (ds Is Nothing) Then
                msg = "Lỗi khi nạp dữ liệu chi phí tổng hợp: " & ModPrirenorSys.IsNullOrEmpty(msg, "Dữ liệu Nothing.")
                GoTo DO_EXIT
            End If

            ' The procedure must return at least two tables. The first feeds the summary grid, and
            ' the first row of the second is bound to the summary money panel, so that table must
            ' not be empty.
            SrcTongHop = ds.Tables(0)
            Dim tb As DataTable = ds.Tables(1)
            tb.Columns.Cast(Of DataColumn).ToList.ForEach(Sub(c As DataColumn)
                                                              Mode = c.ColumnName
                                                          End Sub)
            ModPrirenorCom.BindingPullData(pnlCacLoaiTienTh, tb.Rows(0), True)
        End If

        ' The id is stored only after every requested section succeeds. Any GoTo DO_EXIT skips
        ' this line and keeps the previous value.
        _MaThanhToanXa = maThanhToanXa
DO_EXIT:
        ' This runs on both the success and the error paths, so a cursor set at entry is always
        ' restored.
        If setCursor Then ModPrirenorSys.SetCursor(Cursors.Default)
    End Sub
#End Region
    ''' <summary>
    ''' Every rule here is derived from the current state, so it can be called again after any
    ''' change to the mode, the slip or its payment status.
    ''' </summary>
    Private Sub InitInterface()
        btnThem.Enabled = IsViewMode
        ' Edit and delete need the ThaoTacPhieu view flag, view mode and a loaded slip.
        btnSua.Enabled = ModEnumUlt.IsSetBitOf(_eFlgViewMode, Views.ThaoTacPhieu) AndAlso IsViewMode AndAlso MaThanhToanXa <> Integer.MinValue
        btnXoa.Enabled = ModEnumUlt.IsSetBitOf(_eFlgViewMode, Views.ThaoTacPhieu) AndAlso IsViewMode AndAlso MaThanhToanXa <> Integer.MinValue
        btnLuu.Enabled = ModEnumUlt.IsSetBitOf(_eFlgViewMode, Views.ThaoTacPhieu) AndAlso Not IsViewMode
        ' Printing and payment are unavailable in the XemTongHop view and when no slip is loaded.
        btnInPhieu.Enabled = Not _eFlgViewMode = Views.XemTongHop AndAlso IsViewMode AndAlso MaThanhToanXa <> Integer.MinValue
        btnThanhToan.Enabled = Not _eFlgViewMode = Views.XemTongHop AndAlso IsViewMode AndAlso MaThanhToanXa <> Integer.MinValue

        btnLuu.SplitButtonVisible = btnLuu.ExPanel.Controls.Count > 0
        btnRefresh.Enabled = IsViewMode
        lblAiLam.Enabled = MaThanhToanXa <> Integer.MinValue
        btnXoaDong.Visible = Not IsViewMode

        dtgDsPhieu.Enabled = IsViewMode
        ' The list panel and its search box are shown only in the XemPhieu view.
        spcContent.Panel1Collapsed = _eFlgViewMode <> Views.XemPhieu
        spcContent.Refresh()
        pnlTimPhieu.Visible = _eFlgViewMode = Views.XemPhieu
        grgChiTiet.HideGroupHeaderOnFiltering = IsViewMode
        grgChiTiet.AllowUserToAddRows = Not IsViewMode

        ModPrirenorSys.SetPropertySameValue("ReadOnly", IsViewMode, dtcMaHH, dtcTenHH, dtcSoLuong, dtcTyLe, dtcGhiChu)
        txtSoPhieu.ReadOnly = Not IsViewMode
        ' The slip date and the lower-level unit are editable only while creating a slip, that is,
        ' in edit mode with no id yet.
        ModPrirenorSys.SetPropertySameValue("ReadOnly", If(IsViewMode OrElse MaThanhToanXa <> Integer.MinValue, True, False), uctNgayLap, txtTuyenDuoi)
        txtTuyenDuoi.ShowDropDownButtonVisible = Not txtTuyenDuoi.ReadOnly


        ' These fields follow IsViewMode, but the two lines below override the payer and payment
        ' date afterwards, so this order must be kept.
        ModPrirenorSys.SetPropertySameValue("ReadOnly", IsViewMode, txtTuyenDangKy, txtDoiTuong, txtDangDieuTri, txtNhomThe, txtMaThe, txtMaQuyenLoi, txtNoiCap, txtNoiDangKy, txtNguoiThanhToan, uctNgayTT)
        ModPrirenorSys.SetPropertySameValue("ShowDropDownButtonVisible", Not IsViewMode, txtDoiTuong, txtDangDieuTri, txtNhomThe, txtMaThe, txtMaQuyenLoi, txtNoiCap, txtNoiDangKy, txtTuyenDangKy)
        ' The payer stays editable while there is no slip or the slip is unpaid, and becomes
        ' read-only only after payment. The payment date follows the same rule.
        txtNguoiThanhToan.ReadOnly = If(MaThanhToanXa = Integer.MinValue OrElse Not DaThanhToan, False, True)
        txtNguoiThanhToan.ShowDropDownButtonVisible = Not txtNguoiThanhToan.ReadOnly
        uctNgayTT.ReadOnly = txtNguoiThanhToan.ReadOnly

        fpnView.Enabled = IsViewMode
        txtSoPhieu.ReadOnly = Not IsViewMode

        ' The column formats come from the configured decimal counts. For example, a value of 2
        ' gives "N2", which shows two decimals with grouping.
        ModPrirenorSys.SetPropertySameValue("Format", "N" & iDinhDangSoLuong_, dtcSoLuong, dtcSoLuongTh)
        ModPrirenorSys.SetPropertySameValue("Format", "N" & iDinhDangGia_, dtcDonGia, dtcDonGiaTh, dtcDonGiaTi)
        ModPrirenorSys.SetPropertySameValue("Format", "N" & iDinhDangThanhTien_, dtcThanhTien, dtcTienBH, dtcTienBN, dtcThanhTienTh, dtcTienBHTh, dtcTienBNTh)

        ' With 2 decimals this builds "###,###,##0.##", so stock shows at most two decimals and
        ' drops trailing zeros.
        dtcTonKho.DefaultCellStyle.Format = "###,###,##0." & "".PadLeft(iDinhDangSoLuong_, "#"c)

        ' The payment button switches between pay and cancel-payment according to DaThanhToan,
        ' changing its color, caption, icon and tooltip together.
        btnThanhToan.ForeColor = If(DaThanhToan, Color.Red, Color.Black)
        btnThanhToan.Text = If(DaThanhToan, "      &Hủy T.Toán", "      &Thanh toán")
        btnThanhToan.Image = If(DaThanhToan, My.Resources.Resources.HuyThanhToan, My.Resources.Resources.ThanhToan)

        ToolTip.SetToolTip(btnThanhToan, If(DaThanhToan, "Hủy thanh toán (F12)" & vbCrLf & "Hủy đánh dấu đã thanh toán", "Thanh toán (F12)" & vbCrLf & "Đánh dấu phiếu đã thanh toán"))
        ' In edit mode the exit button becomes cancel-editing, and its caption, icon and tooltip
        ' change with it.
        btnThoat.Text = If(IsViewMode, "    Thoát (&Esc)", "    &Hủy (Esc)")
        btnThoat.Image = If(IsViewMode, My.Resources.Resources.Thoat, My.Resources.Resources.Huy)

        ToolTip.SetToolTip(btnThoat, If(IsViewMode, "Đóng cửa sổ.", "Hủy chỉnh sửa."))
    End Sub

#End Region
End Class
