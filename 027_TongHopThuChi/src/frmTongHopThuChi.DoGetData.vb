' Reloads the filter lists and result tables of the receipts-and-payments summary form, choosing
' which parts to refresh from the bit flags in data. The sections run in a fixed order, and later
' ones read state set by earlier ones. The voucher-book list and the staff query read the
' voucher-type selection. The closed-shift voucher query reads _maKhoaCa, which the closed-shift
' section updates just before it. Every failure writes a prefixed message into msg and jumps to
' __Cleanup, which skips all later sections and only restores the cursor. Catalog reloads save
' each control's selection before rebinding and restore it afterwards, so a refresh keeps the
' user's filter choices.
Imports CommonComponents.XDateUlt
Imports CommonComponents
Imports CommonComponents.XVBUlt
Imports CommonComponents.IDUlt
Imports CommonComponents.XGridViewUlt
Imports CommonComponents.XIDUlt
Imports LrHelpers.RegeditHelper
Imports LrHelpers.MdTkinh
Imports LrSystemCore
Imports LrHelperCore
Imports TongHopThuChi.frmTongHopThuChi.ColNames
Imports CommonComponents.XControlUlt
Imports TongHopThuChi.frmTongHopThuChi.DefaultValues
Imports TongHopThuChi.frmTongHopThuChi.ColNames_TongHop

Partial Public Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each block below tests its own flag with a separate If, so a data value carrying several
    ''' bits runs several blocks top to bottom. The caller receives the error text through the ByRef
    ''' msg, which is empty on success.
    ''' </summary>
    Private Sub DoGetData(maKCB As String, Optional data As Datas = Datas.TatCa, Optional show As Boolean = True, Optional ByRef msg As String = "")
        ' If the wait cursor is already showing, an outer caller owns it, so this call neither
        ' sets it nor resets it at __Cleanup.
        Dim isIC = IsWaitCursor()
        If Not isIC Then SetCursor(Cursors.WaitCursor)
        ' Cleared first so each IsNullOrEmpty(msg) check below reflects only a failure from this
        ' call.
        msg = ""

        If (data And Datas.DanhMuc) <> 0 Then

            ' The same pattern repeats for each catalog: remember the selection string, rebind the
            ' data source, then restore the selection only when something had been selected.
            Dim viTri = mtsLoaiPhieu.SelectedString
            Dim dt As DataTable = Nothing

            dt = LrSystemCore.ExEnum(Of MaLoaiTCs).ToDataTable(True)
            mtsLoaiPhieu.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsLoaiPhieu.SelectedString = viTri

            viTri = mtsDangThuChi.SelectedString
            dt = LrSystemCore.ExEnum(Of MaDangTCs).ToDataTable
            mtsDangThuChi.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsDangThuChi.SelectedString = viTri

            viTri = mtsDangDieuTri.SelectedString
            dt = LrSystemCore.ExEnum(Of DangDieuTri).ToDataTable
            mtsDangDieuTri.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsDangDieuTri.SelectedString = viTri

            viTri = mtsNgoaiGio.SelectedString
            dt = New DataTable
            ' Codes 0 and 1 let CBool turn a single selected code into the Bit value sent as
            ' ngoaigio in the voucher query, so 0 gives False (in hours) and 1 gives True (after
            ' hours).
            dt.Columns.AddRange(New DataColumn() {New DataColumn("code", GetType(Integer)), New DataColumn("text", GetType(String))})
            dt.Rows.Add(0, "Trong giờ")
            dt.Rows.Add(1, "Ngoài giờ")
            mtsNgoaiGio.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsNgoaiGio.SelectedString = viTri

            viTri = mtsLyDoTK.SelectedString
            ' The reason list depends on the voucher-type selection restored a few lines earlier,
            ' which is why it loads after mtsLoaiPhieu. All or none selected sends DBNull, so no
            ' type filter is applied.
            dt = DB.StoredToDatatable(ProcNames.spgetdmlydotc, msg, "maloaitc", SqlDbType.NVarChar, If(mtsLoaiPhieu.IsSelectedAll OrElse mtsLoaiPhieu.IsUnSelectedAll, DBNull.Value, mtsLoaiPhieu.SelectedString))
            ' Jumping out here leaves every catalog after this one bound to its old data, and no
            ' later section runs.
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục lý do thống kê: " & msg
                GoTo __Cleanup
            End If
            mtsLyDoTK.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsLyDoTK.SelectedString = viTri

            viTri = mtsDoiTuong.SelectedString
            dt = DB.LayBangTheoTen(TbNames.dmdoituong, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục đối tượng: " & msg
                GoTo __Cleanup
            End If
            ' DataTable.Copy gives the control its own instance instead of the table returned by
            ' LayBangTheoTen.
            dt = dt.Copy
            mtsDoiTuong.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsDoiTuong.SelectedString = viTri

            viTri = mtsHinhThucTT.SelectedString
            dt = DB.LayBangTheoTen(TbNames.dmhinhthuctt, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục hình thức thanh toán: " & msg
                GoTo __Cleanup
            End If
            dt = dt.Copy
            mtsHinhThucTT.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsHinhThucTT.SelectedString = viTri

            viTri = mtsKhoa.SelectedString
            ' The filter expression keeps only departments whose maloaikk column equals 2.
            dt = DB.LayBangTheoTen(TbNames.dmkk, msg, "maloaikk = 2", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục khoa: " & msg
                GoTo __Cleanup
            End If
            dt = dt.Copy
            mtsKhoa.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsKhoa.SelectedString = viTri

            viTri = mtsPhong.SelectedString
            dt = DB.StoredToDatatable(ProcNames.spgetdmphong, msg)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục phòng: " & msg
                GoTo __Cleanup
            End If
            dt = dt.Copy
            mtsPhong.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsPhong.SelectedString = viTri

            viTri = mtsThanhToan.SelectedString
            dt = LrSystemCore.ExEnum(Of GetDsBnThanhToans).ToDataTable(True)
            ' The enum table's columns are renamed to val and text so the control finds the same
            ' column names as the hand-built lists in this method.
            dt.Columns("intval").ColumnName = "val"
            dt.Columns("displayedtext").ColumnName = "text"
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục trạng thái thanh toán: " & msg
                GoTo __Cleanup
            End If
            dt = dt.Copy
            mtsThanhToan.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsThanhToan.SelectedString = viTri

            viTri = mtsNhanVienKh.SelectedString
            dt = DB.LayBangTheoTen(TbNames.dmnhanvien, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục nhân viên: " & msg
                GoTo __Cleanup
            End If
            dt = dt.Copy
            ' The row filter limits the staff list to the logged-in user's manv, so the
            ' closed-shift queries, which send this control's selection, cover that user's shifts.
            mtsNhanVienKh.RowFilter = "manv = " & iNguoiDungID_
            mtsNhanVienKh.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsNhanVienKh.SelectedString = viTri

            '#Khóa ca
            viTri = mtsKhoaCa.SelectedString
            ' Shift-lock status is a fixed two-row list: 1 means not yet closed and 2 means
            ' closed. The selected code is sent as dakhoaca in the summary voucher query.
            dt = New DataTable
            dt.Columns.Add("val", GetType(Integer))
            dt.Columns.Add("text", GetType(String))
            Dim rw As DataRow = dt.NewRow
            rw("val") = 1
            rw("text") = "Chưa khóa ca"
            dt.Rows.Add(rw)
            rw = dt.NewRow
            rw("val") = 2
            rw("text") = "Đã khóa ca"
            dt.Rows.Add(rw)
            mtsKhoaCa.DataSource = dt
            ' Unlike the lists above, the saved selection is assigned even when empty. When
            ' nothing ends up selected, everything is selected, so the first load defaults to all
            ' statuses.
            mtsKhoaCa.SelectedString = viTri
            If mtsKhoaCa.IsUnSelectedAll Then mtsKhoaCa.SelectAll()

            '# may thuc hien
            viTri = mtsMayThucHien.SelectedString
            ' The machine list follows the same default-to-all rule as the shift-lock list just
            ' above.
            dt = DB.LayBangTheoTen(TbNames.maythuchien, msg, "", False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục máy thực hiện: " & msg
                GoTo __Cleanup
            End If
            mtsMayThucHien.DataSource = dt
            mtsMayThucHien.SelectedString = viTri
            If mtsMayThucHien.IsUnSelectedAll Then mtsMayThucHien.SelectAll()

        End If

        If IsSetBitOf(Datas.DanhSachQuyenTc, data) Then
            Dim viTri = mtsQuyen.SelectedString
            ' The voucher-type selection string is placed verbatim inside IN (...). For example, a
            ' selection of 1,3 yields the filter maloaitc IN (1,3). All or none selected gives an
            ' empty filter, which loads every book.
            Dim dt = DB.LayBangTheoTen(TbNames.dmquyentc, msg, If(mtsLoaiPhieu.IsSelectedAll OrElse mtsLoaiPhieu.IsUnSelectedAll, "", "maloaitc IN (" & mtsLoaiPhieu.SelectedString & ")"), False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục quyển thu chi: " & msg
                GoTo __Cleanup
            End If
            dt = dt.Copy
            mtsQuyen.DataSource = dt
            If Not IsNullOrEmpty(viTri) Then mtsQuyen.SelectedString = viTri
            mtsQuyen.Width += 1
        End If

        ' Lists only the staff who have vouchers matching the current type, date, payer-group and
        ' kind filters. Empty dates and all-or-none selections become DBNull.
        If IsSetBitOf(Datas.DanhSachNhanVien, data) Then
            '#Danh mục nhân viên thực hiện theo các phiếu thu chi
            Dim dt = DB.StoredToDatatable(ProcNames.spgetdmnhanvienthuchi, msg,
                                          "maloaitc", SqlDbType.NVarChar, If(mtsLoaiPhieu.IsUnSelectedAll OrElse mtsLoaiPhieu.IsSelectedAll, DBNull.Value, mtsLoaiPhieu.SelectedString),
                                          "tungay", SqlDbType.DateTime, IsNullOrEmpty(uctTuNgay.Value, DBNull.Value),
                                          "denngay", SqlDbType.DateTime, IsNullOrEmpty(uctDenNgay.Value, DBNull.Value),
                                          "madoituong", SqlDbType.NVarChar, If(mtsDoiTuong.IsSelectedAll OrElse mtsDoiTuong.IsUnSelectedAll, DBNull.Value, mtsDoiTuong.SelectedString),
                                          "madangtc", SqlDbType.NVarChar, If(mtsDangThuChi.IsSelectedAll OrElse mtsDangThuChi.IsUnSelectedAll, DBNull.Value, mtsDangThuChi.SelectedString)
                                         )
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách nhân viên có phiếu: " & msg
                GoTo __Cleanup
            End If
            ' When the user may not see other people's summaries, only the user's own row is kept.
            ' Clone is used for an empty match because CopyToDataTable throws on an empty
            ' sequence, while Clone keeps the schema with no rows.
            If _camXemThTcCuaNguoiKhac AndAlso dt IsNot Nothing Then
                Dim query = dt.AsEnumerable().Where(Function(r) r.Field(Of Integer)(manv) = iNguoiDungID_).ToArray()
                dt = If(query.Count = 0, dt.Clone(), query.CopyToDataTable)
            End If
            mtsNhanVien.DataSource = dt
        End If

        If IsSetBitOf(Datas.DanhSachCaDaKhoa, data) Then
            '#Danh sách ca đã khóa
            Dim dt = DB.StoredToDatatable(ProcNames.spgetdscathuchidakhoa, msg,
                                          "tungay", SqlDbType.DateTime, If(IsNullOrEmpty(uctTuNgayKh.Value), DBNull.Value, uctTuNgayKh.Value),
                                          "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(uctDenNgayKh.Value), DBNull.Value, uctDenNgayKh.Value),
                                          "manv", SqlDbType.NVarChar, mtsNhanVienKh.SelectedString
                                         )
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách ca đã khóa: " & msg
                GoTo __Cleanup
            End If
            ' The current row is searched for in dtgDsCaDaKhoa immediately after this assignment,
            ' using the rows then present in the grid.
            Me.SrcDsCaDaKhoa = dt

            Dim dgr As DataGridViewRow = Nothing
            ' _maKhoaCa holds the makhoaca of the previously current shift, with Integer.MinValue
            ' meaning none. If that shift is no longer listed, the last row is chosen instead.
            If _maKhoaCa <> Integer.MinValue Then dgr = dtgDsCaDaKhoa.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) DirectCast(r.DataBoundItem, DataRowView).Row(makhoaca) = _maKhoaCa)
            If dgr Is Nothing Then dgr = dtgDsCaDaKhoa.Rows.Cast(Of DataGridViewRow).LastOrDefault()

            If dgr IsNot Nothing AndAlso dtgDsCaDaKhoa.CurrentRow IsNot dgr Then
                ' Keeps the column the user was on. When the grid has no current cell, the first
                ' displayed cell's column is used instead.
                Dim chiSoColNMakhoaCa = If(dtgDsCaDaKhoa.CurrentCell IsNot Nothing,
                dtgDsCaDaKhoa.CurrentCell.ColumnIndex,
                dtgDsCaDaKhoa.FirstDisplayedCell.ColumnIndex
                )

                dtgDsCaDaKhoa.CurrentCell = dgr.Cells(chiSoColNMakhoaCa)
            End If
            ' Stores the key of the current shift, or Integer.MinValue if the grid is empty. The
            ' closed-shift voucher query below reads this value, so this section must run before
            ' that one.
            _maKhoaCa = If(dtgDsCaDaKhoa.CurrentRow Is Nothing, Integer.MinValue, CType(dtgDsCaDaKhoa.CurrentRow.DataBoundItem, DataRowView).Row(makhoaca))
        End If

        ' Loads the voucher list. The proc depends on the mode radio button: the summary mode uses
        ' the main proc or a configured one, and the other mode lists the vouchers of the current
        ' closed shift.
        If IsSetBitOf(Datas.DanhSachPhieu, data) Then
            Dim dt As DataTable = Nothing

            If rbbTongHopTC.Checked Then
                ' The proc name is read from the registry, with the standard name as the default.
                ' An unchanged name takes the fixed parameter list below, and any other name goes
                ' through parameter discovery.
                Dim proc = CStr(GetRegedit(CfgSection, ProcNames.spgetdsphieuthuchi, ProcNames.spgetdsphieuthuchi))
                If proc = ProcNames.spgetdsphieuthuchi Then
                    ' Most filters send their selection only in the intermediate state and DBNull
                    ' otherwise. A hidden panel also forces DBNull for department, room, payment
                    ' and machine. manv is forced to the user's own id when the user may not view
                    ' others' summaries.
                    dt = DB.StoredToDatatable(proc, msg,
                                              "tungay", SqlDbType.DateTime, _tuNgay,
                                              "denngay", SqlDbType.DateTime, _denNgay,
                                              "ngoaigio", SqlDbType.Bit, If(mtsNgoaiGio.IsIntermediateSelect, CBool(mtsNgoaiGio.SelectedString), DBNull.Value),
                                              "maloaitc", SqlDbType.NVarChar, If(mtsLoaiPhieu.IsIntermediateSelect, mtsLoaiPhieu.SelectedString, DBNull.Value),
                                              "maquyentc", SqlDbType.NVarChar, If(mtsQuyen.IsIntermediateSelect, mtsQuyen.SelectedString, DBNull.Value),
                                              "madangtc", SqlDbType.NVarChar, If(mtsDangThuChi.IsIntermediateSelect, mtsDangThuChi.SelectedString, DBNull.Value),
                                              "manv", SqlDbType.NVarChar, If(_camXemThTcCuaNguoiKhac, iNguoiDungID_.ToString(), If(mtsNhanVien.IsIntermediateSelect, mtsNhanVien.SelectedString, DBNull.Value)),
                                              "malydotc", SqlDbType.NVarChar, If(mtsLyDoTK.IsIntermediateSelect, mtsLyDoTK.SelectedString, DBNull.Value),
                                              "madoituong", SqlDbType.NVarChar, If(mtsDoiTuong.IsSelectedAll OrElse mtsDoiTuong.IsUnSelectedAll, DBNull.Value, mtsDoiTuong.SelectedString),
                                              "dangdieutri", SqlDbType.NVarChar, If(mtsDangDieuTri.IsSelectedAll OrElse mtsDangDieuTri.IsUnSelectedAll, DBNull.Value, mtsDangDieuTri.SelectedString),
                                              "mahinhthuctt", SqlDbType.NVarChar, If(mtsHinhThucTT.IsSelectedAll OrElse mtsHinhThucTT.IsUnSelectedAll, DBNull.Value, mtsHinhThucTT.SelectedString),
                                              "makk", SqlDbType.NVarChar, If(Not fpnKhoa.Visible OrElse Not mtsKhoa.IsIntermediateSelect, DBNull.Value, mtsKhoa.SelectedString),
                                              "maphong", SqlDbType.NVarChar, If(Not fpnPhong.Visible OrElse Not mtsPhong.IsIntermediateSelect, DBNull.Value, mtsPhong.SelectedString),
                                              "thanhtoan", SqlDbType.NVarChar, If(Not fpnThanhToan.Visible OrElse Not mtsThanhToan.IsIntermediateSelect, DBNull.Value, mtsThanhToan.SelectedString),
                                              "maythuchien", SqlDbType.NVarChar, If(Not fpnMayThucHien.Visible OrElse Not mtsMayThucHien.IsIntermediateSelect, DBNull.Value, mtsMayThucHien.SelectedString),
                                              "dakhoaca", SqlDbType.NVarChar, If(Not mtsKhoaCa.Visible OrElse Not mtsKhoaCa.IsIntermediateSelect, DBNull.Value, mtsKhoaCa.SelectedString),
                                              "anphieuchihung", SqlDbType.Bit, sdQtKhongChiHoanUng = BasicEnum.Bool.No AndAlso iAnPhieuChiHUTrenTongHopTc = 1,
                                              "anphieu0dong", SqlDbType.Bit, chkAnPhieu0Dong.Checked,
                                              "thusangtamthulathu", SqlDbType.Bit, chkThuSangTamThuLaThu.Checked,
                                              "sttgroupby", SqlDbType.NVarChar, grgDsPhieu.GroupOn,
                                              "sttorderby", SqlDbType.NVarChar, grgDsPhieu.Sort
                                             )
                Else
                    ' For a configured proc, its parameter list is read first. The values are then
                    ' supplied by name from the dictionary below, so a proc declaring only some of
                    ' these names can still be called.
                    Dim prms = GetDsProcParams(proc, msg, Nothing)
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi nạp danh sách các tham số của Proc: " & msg
                        GoTo __Cleanup
                    End If
                    Dim listParams As New PrintParamDict From {
                        {"tungay", _tuNgay},
                        {"denngay", _denNgay},
                        {"ngoaigio", If(mtsNgoaiGio.IsIntermediateSelect, CBool(mtsNgoaiGio.SelectedString), DBNull.Value)},
                        {"maloaitc", If(mtsLoaiPhieu.IsIntermediateSelect, mtsLoaiPhieu.SelectedString, DBNull.Value)},
                        {"maquyentc", If(mtsQuyen.IsIntermediateSelect, mtsQuyen.SelectedString, DBNull.Value)},
                        {"madangtc", If(mtsDangThuChi.IsIntermediateSelect, mtsDangThuChi.SelectedString, DBNull.Value)},
                        {"manv", If(_camXemThTcCuaNguoiKhac, iNguoiDungID_.ToString(), If(mtsNhanVien.IsIntermediateSelect, mtsNhanVien.SelectedString, DBNull.Value))},
                        {"malydotc", If(mtsLyDoTK.IsIntermediateSelect, mtsLyDoTK.SelectedString, DBNull.Value)},
                        {"madoituong", If(mtsDoiTuong.IsIntermediateSelect, mtsDoiTuong.SelectedString, DBNull.Value)},
                        {"dangdieutri", If(mtsDangDieuTri.IsIntermediateSelect, mtsDangDieuTri.SelectedString, DBNull.Value)},
                        {"mahinhthuctt", If(mtsHinhThucTT.IsIntermediateSelect, mtsHinhThucTT.SelectedString, DBNull.Value)},
                        {"makk", If(Not fpnKhoa.Visible OrElse Not mtsKhoa.IsIntermediateSelect, DBNull.Value, mtsKhoa.SelectedString)},
                        {"maphong", If(Not fpnPhong.Visible OrElse Not mtsPhong.IsIntermediateSelect, DBNull.Value, mtsPhong.SelectedString)},
                        {"thanhtoan", If(Not fpnThanhToan.Visible OrElse Not mtsThanhToan.IsIntermediateSelect, DBNull.Value, mtsThanhToan.SelectedString)},
                        {"maythuchien", If(Not fpnMayThucHien.Visible OrElse Not mtsMayThucHien.IsIntermediateSelect, DBNull.Value, mtsMayThucHien.SelectedString)},
                        {"dakhoaca", If(Not mtsKhoaCa.Visible OrElse Not mtsKhoaCa.IsIntermediateSelect, DBNull.Value, mtsKhoaCa.SelectedString)},
                        {"anphieuchihung", sdQtKhongChiHoanUng = BasicEnum.Bool.No AndAlso iAnPhieuChiHUTrenTongHopTc = 1},
                        {"anphieu0dong", chkAnPhieu0Dong.Checked},
                        {"thusangtamthulathu", chkThuSangTamThuLaThu.Checked},
                        {"sttgroupby", grgDsPhieu.GroupOn},
                        {"sttorderby", grgDsPhieu.Sort}
                    }
                    ' GetProcParam pairs the discovered parameters with the named values and
                    ' returns a nested result. SelectMany flattens it into one array for
                    ' StoredToDatatable.
                    Dim prmSqls = GetProcParam(prms, listParams)
                    Dim params = prmSqls.SelectMany(Function(r) r).ToArray
                    dt = DB.StoredToDatatable(proc, msg, params)
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi nạp dữ liệu khách hàng: " & msg
                        GoTo __Cleanup
                    End If
                End If
            Else
                ' In closed-shift mode, the vouchers come from the shift-tab dates, the staff
                ' selection and _maKhoaCa. That value is Integer.MinValue when no shift row is
                ' current.
                dt = DB.StoredToDatatable(ProcNames.spgetdsphthuchidakhoaca, msg,
                                          "tungay", SqlDbType.DateTime, If(IsNullOrEmpty(uctTuNgayKh.Value), DBNull.Value, uctTuNgayKh.Value),
                                          "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(uctDenNgayKh.Value), DBNull.Value, uctDenNgayKh.Value),
                                          "manv", SqlDbType.NVarChar, mtsNhanVienKh.SelectedString,
                                          "makhoaca", SqlDbType.NVarChar, _maKhoaCa,
                                          "sttgroupby", SqlDbType.NVarChar, grgDsPhieu.GroupOn,
                                          "sttorderby", SqlDbType.NVarChar, grgDsPhieu.Sort
                                         )
            End If

            ' This check catches failures from the fixed-parameter call and from the closed-shift
            ' call. The configured-proc branch has already jumped out on its own error.
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách phiếu: " & msg
                GoTo __Cleanup
            End If
            ' Adds a checkbox column whose default is True, so every loaded voucher starts marked
            ' as chosen.
            dt.Columns.Add(New DataColumn("chon", GetType(Boolean)) With {.DefaultValue = True})

            Me.SrcDsPhieu = dt
        End If
' Reached both after normal completion and from every error jump. The default cursor is restored
' only when this call set the wait cursor itself.
__Cleanup:
        If Not isIC Then SetCursor(Cursors.Default)
    End Sub

End Class
