' Loads the patient, staff and payment-ticket data chosen by the bit flags in data into the form's
' cached tables and rows and its controls, one section after another in a fixed order. Later
' sections rely on the patient code and ticket id left by earlier ones, because the patient
' sections can replace maKCB and the ticket-list section can replace maPhieuTC. Every failure
' writes msg and jumps to KetThuc, which skips the remaining sections and the final commit of the
' codes into _MaKCB and _MaThuChi. The only cleanup on that path is restoring the mouse cursor.
Imports CommonComponents
Imports CommonComponents.ModCommom
Imports LrComponents
Imports LrComponents.ModCom
Imports LrConnectData
Imports LrConnectData.ThuTien
Imports LrEnums
Imports LrHelperCore
Imports LrHelperCore.MaLoaiTCs
Imports LrHelperCore.AccessFlags
Imports LrEnums.Paths
Imports LrEnums.LoaiBaoIns
Imports LrEnums.LoaiXacNhans
Imports LrEnums.LoaiKys
Imports LrEnums.LoaiChonBN
Imports LrHelpers
Imports LrHelpers.ModHelpers
Imports LrHelpers.LrDm
Imports LrSystem.ModLrSystem
Imports LrSystem.ModCall
Imports LrThietLap
Imports CommonComponents.ModReport
Imports System.Drawing.Printing
Imports CommonPrint
Imports LrSystemCore
Imports LrHelpersCore
Imports LrHelpersControl
Imports LrControls
Imports LrDllSupport.ModWS
Imports HDDT6.ModPrirenorHDDT6
Imports HDDTHelper.ProcNames

Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

#Region "Do get data"
    ''' <summary>
    ''' Nạp dữ liệu
    ''' </summary>
    ''' <param name="maKCB">Mã khám chữa bệnh</param>
    ''' <param name="maPhieuTC">Mã thu chi</param>
    ''' <param name="data">Loại dữ liệu cần nạp</param>
    ''' <param name="show">Có hiển thị ngay sau khi nạp</param>
    ''' <param name="msg">Nội dung lỗi</param>
    Private Sub DoGetData(ByVal maKCB As String, ByVal maPhieuTC As Integer, ByVal data As Datas, ByVal show As Boolean, ByRef msg As String)
        ' Remembers whether a wait cursor was already showing, so that a nested or outer caller's
        ' cursor is left alone and KetThuc only resets the cursor this call set.
        Dim mouseBusy As Boolean = IsWaitCursor()

        If Not mouseBusy Then SetCursor(Cursors.WaitCursor)
        ' Callers treat a non-empty msg as failure, and every section tests msg right after its
        ' database call, so it must start empty.
        msg = ""

        'Nạp danh mục hình thức thanh toán
        If IsSetBitOf(Datas.DanhMuc, data) Then
            ' The payment-method catalogue is kept in _tbDmHinhThucTT; the two codes derived from
            ' it below are used elsewhere in the form.
            _tbDmHinhThucTT = DB.LayBangTheoTen(TbNames.dmhinhthuctt, msg, "", False, True, "", "")
            If Not msg.IsNullOrEmpty() Then
                msg = "Lỗi khi nạp danh mục hình thức thanh toán: " & msg
                GoTo KetThuc
            End If

            'Lấy giá trị từ 1 điều kiện nên cũng có thể sử dụng First...
            _maHinhThucTM = (From _dr As DataRow In _tbDmHinhThucTT
                             Where _dr.IsKieuHinhNull()
                             Select _dr.ma()).DefaultIfEmpty(Integer.MinValue).Min()
            ' Each code is the smallest ma among the matching rows, and Integer.MinValue when no
            ' row matches. For rows (ma 3, KieuHinh null), (ma 1, null) and (ma 5, 7),
            ' _maHinhThucTM becomes 1 and _maHinhThucKTM becomes 5.
            _maHinhThucKTM = (From _dr As DataRow In _tbDmHinhThucTT
                              Where Not _dr.IsKieuHinhNull() AndAlso _dr.KieuHinh() = 7
                              Select _dr.ma()).DefaultIfEmpty(Integer.MinValue).Min()
        End If

        'Nạp trạng thái bệnh nhân
        If IsSetBitOf(Datas.TrangThaiBN, data) Then
            ' SetMaKCB fills _TrangThaiBN. maKCB is then read back from StInfo so that every later
            ' section works with the code StInfo settled on, not with the raw argument.
            StInfo.SetMaKCB(maKCB, _TrangThaiBN, msg)
            If Not msg.IsNullOrEmpty() Then GoTo KetThuc
            maKCB = StInfo.MaKCB

            ' The payment button is refreshed with the patient only while it is shown.
            If btnThanhToan.Visible Then btnThanhToan.NapBenhNhan(maKCB)
        End If

        'Nạp thông tin hành chính bệnh nhân
        If IsSetBitOf(Datas.ThongTinHC, data) Then
            ' A replacement administrative-info control takes priority when one exists. Otherwise
            ' a False result from uctHanhChinh ends the load with msg still empty, so the caller
            ' sees no error text.
            If _ucHanhChinhRep IsNot Nothing Then
                _ucHanhChinhRep.NapBenhNhan(maKCB, 0, 0)
            Else
                If Not uctHanhChinh.NapBenhNhan(maKCB) Then GoTo KetThuc
            End If
            ' The code is reread from StInfo after the administrative load, as in the status
            ' section.
            maKCB = StInfo.MaKCB
        End If

        'Nạp thông tin thu chi
        If _
        IsSetBitOf(Datas.ThongTinThuChi, data) _
        AndAlso iAnThongTinThuChiNV = 0 _
        Then
            ' Per-staff receipt totals for the current user and ticket type. The section is
            ' skipped entirely when iAnThongTinThuChiNV is not 0, and the text boxes then keep
            ' their previous values.
            Dim tbTongHop As DataTable = DB.StoredToDatatable(ProcNames.spgetthongtinthuchinv, msg, _
                                                              "manv", SqlDbType.NVarChar, iNguoiDungID_, _
                                                              "maloaitc", SqlDbType.Int, MaLoaiTc.intval())

            ' The empty Then branch is the success path. A reported error or a Nothing table both
            ' end the load.
            If msg.IsNullOrEmpty() AndAlso tbTongHop IsNot Nothing Then
            Else
                msg = "Lỗi khi nạp dữ liệu thu của nhân viên: " & msg.IsNullOrEmpty("Dữ liệu Nothing")
                GoTo KetThuc
            End If

            ' All three values come from the first row, so the procedure is expected to return at
            ' least one row.
            txtTenNhanVien.Text = tbTongHop.Rows(0).Item("tennv").ToString()
            txtTongPhieu.Text = tbTongHop.Rows(0).Item("tongphieu")
            ToolTip.SetToolTip(txtTongPhieu, DocSo(tbTongHop.Rows(0).Item("tongphieu"), False))

            ' A negative iDinhDangTienThu sends the amount through Round with that setting and
            ' shows it with no decimals. A zero or positive setting is used directly as the number
            ' of decimals.
            If iDinhDangTienThu < 0 Then _
            txtTongTien.Text = FormatNumber(Round(CDec(tbTongHop.Rows(0).Item("tongtien")), iDinhDangTienThu), 0, 0, iAnSo0VoNghiaTienTrenCacCs = 0) _
            Else txtTongTien.Text = FormatNumber(tbTongHop.Rows(0).Item("tongtien"), iDinhDangTienThu, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
            ToolTip.SetToolTip(txtTongTien, DocSo(tbTongHop.Rows(0).Item("tongtien"), False))

            ' When the procedure gives no staff name, the logged-in user's full name is shown
            ' instead.
            If txtTenNhanVien.Text.IsNullOrEmpty() Then txtTenNhanVien.Text = sHoTenNguoiDung_
        End If

        'Nạp dữ liệu công nợ
        If IsSetBitOf(Datas.DuLieuTienBN, data) Then
            ' With no patient, the money fields are cleared and both cached patient-money objects
            ' are dropped, so later code cannot read another patient's figures.
            If maKCB.IsNullOrEmpty() Then
                WipeText(True, False, txtTongChiPhi, txtTienPhaiNop, txtTienDaNop)
                _tbTienBN = Nothing
                _rTienBN = Nothing
            Else
                _tbTienBN = DB.StoredToDatatable(ProcNames.spgettienbenhnhan, msg, _
                                                         "makcb", SqlDbType.NVarChar, maKCB)
                ' _rTienBN is the first row, or Nothing when the call returned no table or an
                ' empty one. An empty table still passes the error check below.
                _rTienBN = If(_tbTienBN Is Nothing OrElse _tbTienBN.Rows.Count() = 0, Nothing, _tbTienBN.Rows(0))

                If msg.IsNullOrEmpty() AndAlso _tbTienBN IsNot Nothing Then
                Else
                    msg = "Lỗi khi nạp dữ liệu chi phí bệnh nhân: " & msg.IsNullOrEmpty("Dữ liệu Nothing")
                    GoTo KetThuc
                End If

                ' TongSauTru shows total cost minus deductions. For example, tongchiphi 500000 and
                ' tongtientru 100000 display as 400000; otherwise the raw total is shown.
                If _chonTongChiPhi = ChonTongChiPhis.TongSauTru Then _
                txtTongChiPhi.Text = _
                    If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN!tongchiphi - _rTienBN!tongtientru, iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)) _
                Else txtTongChiPhi.Text = If(_rTienBN Is Nothing, "", FormatNumber(_rTienBN!tongchiphi, iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
                ' With no money row the remaining fields are wiped, which leaves the label and the
                ' colour of txtTienPhaiNop as they were.
                If _rTienBN Is Nothing Then
                    WipeText(True, False, txtTongPhaiNop, txtTienPhaiNop, txtTienDaNop)
                Else
                    ToolTip.SetToolTip(txtTongChiPhi, DocSo(_tbTienBN.Rows(0).Item("tongchiphi"), False))

                    txtTongPhaiNop.Text = FormatNumber(_tbTienBN.Rows(0).Item("tongpnop"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    ToolTip.SetToolTip(txtTongPhaiNop, DocSo(_tbTienBN.Rows(0).Item("tongpnop"), False))

                    ' tongclpnop is signed and only its absolute value is shown; the sign picks
                    ' the label, tooltip and colour below. A value of -20000 shows 20000 in blue
                    ' with "Được T.Lại", while 0 or more means still owed and is shown in red.
                    txtTienPhaiNop.Text = FormatNumber(Math.Abs(_tbTienBN.Rows(0)!tongclpnop), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    ToolTip.SetToolTip(txtTienPhaiNop, DocSo(Math.Abs(_tbTienBN.Rows(0)!tongclpnop), False))

                    txtTienDaNop.Text = FormatNumber(_tbTienBN.Rows(0).Item("tongdnop"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    ToolTip.SetToolTip(txtTienDaNop, DocSo(_tbTienBN.Rows(0).Item("tongdnop"), False))

                    If _tbTienBN.Rows(0).Item("tongclpnop") >= 0 Then _
                    lbPhaiNopThem.Text = "Còn P.Nộp" _
                    Else lbPhaiNopThem.Text = "Được T.Lại"
                    ToolTip.SetToolTip(lbPhaiNopThem, If(_tbTienBN.Rows(0).Item("tongclpnop") >= 0, "Tổng tiền bệnh nhân còn phải nộp.", "Tổng tiền bệnh nhân được trả lại."))

                    txtTienPhaiNop.ForeColor = If(_tbTienBN.Rows(0)!tongclpnop >= 0, Color.Red, Color.Blue)
                End If
            End If
        End If

        ' Snapshot of whether cancelled tickets are included. The ticket list, stub, detail and
        ' status sections all read this one value.
        Dim flgNapPhHuy As Boolean = _flgNapPhHuy

        'Nạp danh sách phiếu
        If IsSetBitOf(Datas.DanhSachPhieu, data) AndAlso _viewMode = ViewModes.XemPhieu Then
            If maKCB.IsNullOrEmpty() Then
                _tbDsPhieu = Nothing
            Else
                ' phieudaxoa is sent as DBNull when cancelled tickets are wanted and as False
                ' otherwise.
                Dim tbDsPhieu As DataTable = DB.StoredToDatatable(ProcNames.spgetdsphieuthuchibn, msg, _
                                                                  "makcb", SqlDbType.NVarChar, maKCB, _
                                                                  "maloaitc", SqlDbType.Int, MaLoaiTc.intval(), _
                                                                  "phieudaxoa", SqlDbType.Bit, If(flgNapPhHuy, DBNull.Value, False))

                If msg.IsNullOrEmpty() AndAlso tbDsPhieu IsNot Nothing Then
                Else
                    msg = "Lỗi khi nạp danh sách phiếu " & MaLoaiTc.DisplayedText() & ": " & msg.IsNullOrEmpty("Dữ liệu Nothing")
                    GoTo KetThuc
                End If

                _tbDsPhieu = tbDsPhieu
            End If

            ' Remembers the id of the ticket selected before rebinding; Integer.MinValue means
            ' nothing was selected.
            Dim maThu As Integer = Integer.MinValue

            'Lưu mã thu nguyên bản trc khi nạp để áp dụng lại giá trị cũ vào control hiển thị
            If dtgDsPhieu.CurrentCell IsNot Nothing AndAlso grgDsPhieu.IsContentRow(dtgDsPhieu.CurrentCell.RowIndex) Then _
            maThu = IsDBNull(dtgDsPhieu.Rows(dtgDsPhieu.CurrentCell.RowIndex).DataBoundItem.Row!mathuchi, Integer.MinValue)

            Dim curRowIndex As Integer = Integer.MinValue 'Lưu index row hiện tại
            Dim scrRowIndex As Integer

            ' The current row index is kept for the fallback selection below, used when the old
            ' ticket is no longer found.
            If dtgDsPhieu.CurrentCell IsNot Nothing Then curRowIndex = dtgDsPhieu.CurrentCell.RowIndex

            'Lưu trữ lần này đảm bảo khởi tạo SrcDsPhieu ko bị ảnh hưởng bởi các sự kiện rowEnter của dtg
            scrRowIndex = dtgDsPhieu.FirstDisplayedScrollingRowIndex

            ' Rebinding the grid can fire row-enter events and move the scroll position, which is
            ' why the scroll index was captured first. It is restored only if it still fits the
            ' new row count.
            SrcDsPhieu = _tbDsPhieu

            If scrRowIndex >= 0 AndAlso scrRowIndex < dtgDsPhieu.RowCount Then dtgDsPhieu.FirstDisplayedScrollingRowIndex = scrRowIndex

            Dim selRow As DataRow = Nothing

            ' selRow only checks that the previously selected ticket still exists in the new data.
            If SrcDsPhieu IsNot Nothing Then selRow = (From _dr As DataRow In SrcDsPhieu.Rows Where _dr!mathuchi = maThu).FirstOrDefault()

            Dim curColIndex As Integer = 0

            'Nếu có dòng đang chọn, lưu cột đang chọn - Nếu ko có thì lưu cột đầu tiên trong lưới
            If dtgDsPhieu.CurrentCell IsNot Nothing Then
                curColIndex = dtgDsPhieu.CurrentCell.ColumnIndex
            Else
                ' With no current cell, an empty grid falls back to the dtcTienBN column and a
                ' filled grid to the column of its first displayed cell.
                curColIndex = If(dtgDsPhieu.RowCount = 0, dtcTienBN.Index, dtgDsPhieu.FirstDisplayedCell.ColumnIndex)
            End If

            'Tìm dòng trong lưới theo giá trị của phiếu được chỉ định
            Dim selGridRow As DataGridViewRow = Nothing

            ' Grid rows are mapped through SrcDsPhieu.DefaultView, so the match follows the grid's
            ' sort and filter order rather than the table's row order.
            If selRow IsNot Nothing Then _
            selGridRow = (From _dgr As DataGridViewRow In dtgDsPhieu.Rows _
                          Where SrcDsPhieu.DefaultView.Item(_dgr.Index).Row!mathuchi = maThu).FirstOrDefault()

            'Nếu tìm thấy, thì bắt đầu tìm từ đầu, nếu ko tìm thấy, cuộn tới cuối
            If selGridRow Is Nothing Then
                ' When the old ticket is gone, the same row position is kept if there was a
                ' selection and that index is still in range; otherwise the last row is used. For
                ' example, if the ticket at row 2 of 5 was deleted, row 2 stays current; on a
                ' first load, the last ticket is chosen.
                selGridRow = If(dtgDsPhieu.RowCount > 0, _
                                dtgDsPhieu.Rows(If(maThu <> Integer.MinValue AndAlso curRowIndex >= 0 AndAlso curRowIndex < dtgDsPhieu.RowCount, curRowIndex, dtgDsPhieu.RowCount - 1)), _
                                Nothing)

                ' maThu is updated to the ticket that was actually picked.
                If selGridRow IsNot Nothing Then maThu = SrcDsPhieu.DefaultView.Item(selGridRow.Index).Row!mathuchi
            End If

            'Cố gắng giữ mã thu chi theo giá trị của phiếu được chỉ định, ko thì gán giá trị mặc định mới
            maPhieuTC = If(selGridRow Is Nothing, Integer.MinValue, selGridRow.DataBoundItem.Row!mathuchi)

            ' By this line maPhieuTC has been replaced by the selected grid row's id, or by
            ' Integer.MinValue for an empty grid. All later sections therefore load the selected
            ' ticket, not the one passed in.
            dtgDsPhieu.CurrentCell = If(selGridRow Is Nothing, Nothing, dtgDsPhieu.Rows(selGridRow.Index).Cells(curColIndex))
        End If

        'Nạp nguồn tiền mặc định
        If _
        IsSetBitOf(Datas.NguonTien, data) _
        AndAlso Not IsViewMode AndAlso MaLoaiTc <> 3S _
        Then
            ' Default money amounts for the patient. They are skipped in view mode and for ticket
            ' type 3, and mathuchi is sent as DBNull while adding a new ticket.
            _tbTienMacDinh = DB.StoredToDatatable(ProcNames.spgettienthuchimacdinhbn, msg, _
                                                  "makcb", SqlDbType.NVarChar, maKCB, _
                                                  "mathuchi", SqlDbType.Int, If(AccessFlag = Add, DBNull.Value, maPhieuTC))
            ' Both statements after Then belong to the single-line If, so the jump happens only on
            ' error.
            If Not msg.IsNullOrEmpty() Then msg = "Lỗi khi nạp dữ liệu mặc định tiền chi: " & msg : GoTo KetThuc
        End If

        'Nạp dữ liệu cuống phiếu
        If IsSetBitOf(Datas.DortalorPhieu, data) Then
            ' nDcTong holds the freshly computed total adjustment; it stays 0 when no fetch
            ' happens.
            Dim nDcTong As Decimal = 0

            If maKCB.IsNullOrEmpty() OrElse maPhieuTC = Integer.MinValue Then
                ' With no patient or ticket, a blank detached row is made from the previous row's
                ' table. If there was no previous row, _rDortalorPhieu stays Nothing.
                _rDortalorPhieu = If(_rDortalorPhieu Is Nothing, Nothing, _rDortalorPhieu.Table.NewRow())
            Else
                'Lấy cuống phiếu
                Dim tbDortalorPhieu As DataTable = Nothing
                Dim deleted As Boolean = False

                ' When cancelled tickets are listed, the ticket's own dahuy flag decides whether
                ' the stub is read from the cancelled data.
                If flgNapPhHuy AndAlso SrcDsPhieu IsNot Nothing Then
                    Dim phieu = (From dr As DataRow In SrcDsPhieu Where dr!mathuchi = maPhieuTC).FirstOrDefault()

                    If phieu IsNot Nothing Then deleted = IsDBNull(phieu!dahuy, False)
                End If

                tbDortalorPhieu = DB.StoredToDatatable(ProcNames.spgetcuongphieuthuchi, msg, _
                                                    "mathuchi", SqlDbType.Int, maPhieuTC, _
                                                    "deleted", SqlDbType.Bit, deleted)
                If msg.IsNullOrEmpty() AndAlso tbDortalorPhieu IsNot Nothing Then
                Else
                    msg = "Lỗi khi nạp cuống phiếu " & MaLoaiTc.DisplayedText() & ": " & msg.IsNullOrEmpty("Dữ liệu Nothing")
                    GoTo KetThuc
                End If

                ' An empty result is replaced by one row filled with the thuchi defaults.
                ' maPhieuTC is reset to Integer.MinValue so that later sections treat the ticket
                ' as unsaved.
                If tbDortalorPhieu.Rows.Count = 0 Then
                    'Nếu ko có dòng dữ liệu, thì điền giá trị mặc định
                    Call LayGiaTriMacDinh(tbDortalorPhieu, TbNames.thuchi)
                    Dim row As DataRow = tbDortalorPhieu.NewRow()

                    tbDortalorPhieu.Rows.Add(row)

                    maPhieuTC = Integer.MinValue
                ElseIf tbDortalorPhieu.Rows(0)!maloaitc <> MaLoaiTc.intval() Then
                    msg = "Bạn không thể nạp phiếu [" & CType(tbDortalorPhieu.Rows(0)!maloaitc, MaLoaiTCs).DisplayedText() & "] trên cửa sổ này."
                    GoTo KetThuc
                End If

                _rDortalorPhieu = If(tbDortalorPhieu Is Nothing, Nothing, tbDortalorPhieu.Rows(0))

                'Nạp tiền điều chỉnh tổng cho phiếu thu/chi nhập tay (điều chỉnh NSD)
                If Not IsViewMode AndAlso _rDortalorPhieu IsNot Nothing Then
                    ' The total adjustment is only fetched when editing. It is written into the
                    ' row further down, and only when show is set.
                    nDcTong = DB.StoredExecuteScalar(ProcNames.spgettiendctong, msg, _
                                                     "makcb", SqlDbType.NVarChar, maKCB, _
                                                     "mathuchi", SqlDbType.Int, If(AccessFlag = Add, DBNull.Value, maPhieuTC), _
                                                     "maloaitc", SqlDbType.Int, MaLoaiTc.intval())

                    If Not msg.IsNullOrEmpty() Then msg = "Lỗi khi nạp tiền điều chỉnh tổng: " & msg : GoTo KetThuc
                End If
            End If

            If show Then
                ' The stub row is bound to the controls in pnlDortalorPhieu before the manual
                ' fields below are set.
                BindingPullData(_rDortalorPhieu, True, True, pnlDortalorPhieu)

                'Cách này sẽ thay đổi giá trị của vùng chứa
                If _rDortalorPhieu Is Nothing OrElse IsDBNull(_rDortalorPhieu!sotien) AndAlso IsDBNull(_rDortalorPhieu!tongtienchitiet) Then
                    txtTienBangSo.Text = ""
                Else
                    ' tongtienchitiet is preferred over sotien for the amount shown.
                    SetTienBangSo(IsDBNull(_rDortalorPhieu!tongtienchitiet, _rDortalorPhieu!sotien))
                End If
                uctNgayLap.Text = If(_rDortalorPhieu Is Nothing OrElse IsDBNull(_rDortalorPhieu!ngay), "", CDate(_rDortalorPhieu!ngay).ToString("dd/MM/yyyy HH:mm"))

                ' nDieuChinhTong keeps the adjustment stored on the ticket before it is
                ' overwritten with nDcTong. The checkbox rule below compares against this old
                ' value.
                Dim nDieuChinhTong As Decimal = If(_rDortalorPhieu Is Nothing, 0, IsNullOrEmpty(_rDortalorPhieu!tiendctong, 0))

                If Not IsViewMode AndAlso _rDortalorPhieu IsNot Nothing Then
                    nDieuChinhTong = IsDBNull(_rDortalorPhieu!tiendctong, 0)
                    _rDortalorPhieu!tiendctong = nDcTong
                End If

                chkGomDcTong.Text = "Bao gồm điều chỉnh tổng chi phí"

                ' A non-zero adjustment is appended to the checkbox text, with its sign flipped on
                ' payment-out tickets. For example, 50000 on a PhieuChi ticket shows as (-50000).
                If _rDortalorPhieu IsNot Nothing AndAlso IsDBNull(_rDortalorPhieu!tiendctong, 0) <> 0 Then _
                chkGomDcTong.Text &= " (" & FormatNumber(_rDortalorPhieu!tiendctong * If(MaLoaiTc = PhieuChi, -1, 1), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0) & ")"

                If IsViewMode Then
                    chkGomDcTong.Checked = If(Not _rDortalorPhieu Is Nothing AndAlso IsDBNull(_rDortalorPhieu!tiendctong, 0) <> 0, True, False)
                Else
                    ' When editing, the box is ticked if the ticket already carried an adjustment,
                    ' or a new ticket is being added after payment, and the fresh adjustment is
                    ' non-zero. It is still left unticked on a PhieuChi ticket with default
                    ' amounts when bSdThuChiVetTien is set or tienchihu is 0.
                    chkGomDcTong.Checked = If(((Not AccessFlag = Add AndAlso nDieuChinhTong <> 0) OrElse _
                                               (AccessFlag = Add AndAlso StInfo.DaThanhToan)) _
                                              AndAlso Not _rDortalorPhieu Is Nothing AndAlso IsDBNull(_rDortalorPhieu!tiendctong, 0) <> 0, _
                                             Not (MaLoaiTc = PhieuChi AndAlso _tbTienMacDinh IsNot Nothing AndAlso (bSdThuChiVetTien OrElse _tbTienMacDinh.Rows(0)!tienchihu = 0)), _
                                             False)
                End If

                ' TienPhieu falls back to 0 when there is no row or no amount.
                TienPhieu = If(Not _rDortalorPhieu Is Nothing AndAlso Not IsDBNull(_rDortalorPhieu!sotien), _rDortalorPhieu!sotien, 0)

                If Not _rDortalorPhieu Is Nothing AndAlso Not IsDBNull(_rDortalorPhieu!tienbndua) Then
                    Dim nTienBnDua As Decimal = _rDortalorPhieu!tienbndua

                    ' Same rounding rule as the staff total: a negative iDinhDangTienThu rounds
                    ' the value and shows no decimals.
                    If iDinhDangTienThu >= 0 _
                    Then txtTienBnDua.Text = FormatNumber(nTienBnDua, iDinhDangTienThu, 0, iAnSo0VoNghiaTienTrenCacCs = 0) _
                    Else txtTienBnDua.Text = FormatNumber(Round(nTienBnDua, iDinhDangTienThu), 0, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                Else
                    txtTienBnDua.Text = ""
                End If

                If Not _rDortalorPhieu Is Nothing AndAlso Not IsDBNull(_rDortalorPhieu!tientrabn) Then
                    Dim nTienTraLai As Decimal = _rDortalorPhieu!tientrabn

                    ' Same formatting rule, applied to the change given back to the patient.
                    If iDinhDangTienThu >= 0 _
                    Then txtTienTraLai.Text = FormatNumber(nTienTraLai, iDinhDangTienThu, 0, iAnSo0VoNghiaTienTrenCacCs = 0) _
                    Else txtTienTraLai.Text = FormatNumber(Round(nTienTraLai, iDinhDangTienThu), 0, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                Else
                    txtTienTraLai.Text = ""
                End If

                ' The lost-ticket flag highlights the button and switches its tooltip between
                ' marking and unmarking.
                btnMatPhieu.BackColor = If(Not _rDortalorPhieu Is Nothing AndAlso IsDBNull(_rDortalorPhieu!matphieu, False), _ColorActived, Color.Empty)
                ToolTip.SetToolTip(btnMatPhieu, If(Not _rDortalorPhieu Is Nothing AndAlso IsDBNull(_rDortalorPhieu!matphieu, False), "Phiếu thu đã được đánh dấu bệnh nhân làm mất" & vbCrLf & "Bấm vào đây để bỏ đánh dấu mất phiếu.", "Bấm vào đây để đánh dấu bệnh nhân đã làm mất phiếu."))
            End If

            ' This block sits inside the ticket-stub section, so it runs every time that section
            ' runs. It loads the money-source rows for the current maPhieuTC.
            If _
            IsSetBitOf(Datas.DortalorPhieu, data) OrElse _
            IsSetBitOf(Datas.NguonTien, data) _
            Then
                'Nạp nguồn tiền thu chi
                Dim ds As DataSet = DB.StoredToDataset("spgetnguontienthuchi", msg, _
                                                       "mathuchi", SqlDbType.Int, maPhieuTC)

                ' A DataSet with no tables counts as a failure, just like a reported error.
                If msg.IsNullOrEmpty() AndAlso ds.Tables.Count() <> 0 Then
                Else
                    msg = "Lỗi khi nạp dữ liệu nguồn tiền: " & msg.IsNullOrEmpty("Dữ liệu Nothing.")
                    GoTo KetThuc
                End If

                ' Named rows are picked out of the first table: the default row, the total row
                ' (ladong = 1), and rows found by their exact source names. Any of them except the
                ' default can be Nothing.
                _rTienDef = (From _dr As DataRow In ds.Tables(0) Where _dr!isdefault = True).FirstOrDefault()
                _rTongChiTiet = (From _dr As DataRow In ds.Tables(0) Where _dr!ladong = 1).FirstOrDefault()
                _rDoiTruTamThu = (From _dr As DataRow In ds.Tables(0) Where _dr!tennguontien = "Nguồn tiền tạm ứng").FirstOrDefault()
                _rDoiTruTienChi = (From _dr As DataRow In ds.Tables(0) Where _dr!tennguontien = "Nguồn tiền đối trừ tiền chi").FirstOrDefault()
                _rDoiTruLechTienThu = (From _dr As DataRow In ds.Tables(0) Where _dr!tennguontien = "Nguồn tiền đối trừ lệch tiền thu").FirstOrDefault()
                _rThucThu = (From _dr As DataRow In ds.Tables(0) Where _dr!tennguontien = "Tiền thực thu").FirstOrDefault()
                _rTienMat = (From _dr As DataRow In ds.Tables(0) Where _dr!tennguontien = "Tiền mặt").FirstOrDefault()
                _rChuyenKhoan = (From _dr As DataRow In ds.Tables(0) Where _dr!tennguontien = "Chuyển khoản").FirstOrDefault()

                ' A missing default source row aborts the load.
                If _rTienDef Is Nothing Then msg = "Không tìm thấy bản ghi nguồn tiền mặc định." : GoTo KetThuc

                If _rDoiTruTamThu IsNot Nothing Then _rDoiTruTamThu!tennguontien = "Nguồn tiền tạm ứng"

                ' The grid is bound to the source table after the named rows have been picked, so
                ' they refer to rows of the bound table.
                SrcNguonTien = ds.Tables(0)

                If _rDortalorPhieu IsNot Nothing Then
                    ' After binding, the actual-receipt row takes the ticket amount, and the total
                    ' row takes tongtienchitiet, falling back to sotien.
                    If _rThucThu IsNot Nothing Then _rThucThu!sotien = _rDortalorPhieu!sotien
                    If _rTongChiTiet IsNot Nothing Then _rTongChiTiet!sotien = IsDBNull(_rDortalorPhieu!tongtienchitiet, _rDortalorPhieu!sotien)
                End If
            End If

            'Hiển thị trạng thái ký số
            HienThiTrangThaiKySo()

            'Hiển thị trạng thái không tiền mặt
            HienThiTrangTtKhongTienMat()

            ' The signature and non-cash status helpers run before the panel is redrawn.
            pnlDortalorPhieu.Refresh()
        End If

        'Nạp chi tiết thu
        Dim napChiTiet As Boolean = IsSetBitOf(Datas.ChiTietPhieu, data)

        ' Details are loaded whenever the form is not in view mode. In view mode they load only
        ' for the ticket-list view with grid-style details; the print-layout style is handled near
        ' the end.
        If napChiTiet Then
            If Not IsViewMode Then
                napChiTiet = True
            ElseIf _viewMode = ViewModes.XemPhieu AndAlso _kieuChiTietPhieu = KieuChiTiets.LuoiChiTiet Then
                napChiTiet = True
            Else
                napChiTiet = False
            End If
        End If

        If napChiTiet Then
            ' Details are cleared when there is no patient, when viewing with no ticket, or when
            ' there is no stub row.
            If maKCB.IsNullOrEmpty() OrElse (AccessFlag = View AndAlso maPhieuTC = Integer.MinValue) OrElse _rDortalorPhieu Is Nothing Then
                _tbChiTiet = Nothing
            Else
                ' Ticket type 1 loads itemised costs. Other types only load hidden details, and
                ' only for an existing type-3 ticket whose number starts with T.
                If MaLoaiTc = 1S Then
                    Dim tbChiTiet As DataTable = Nothing

                    If Not IsViewMode Then
                        ' Selected values equal to 999 are split off as the group marker.
                        ' loaichiphi is sent as DBNull when none or four types are selected, or
                        ' when the auto-split option is on and 999 is selected; otherwise it is
                        ' the comma-joined display names.
                        Dim loaiChiPhis As Integer() = CType(mtsLoaiChiPhi.SelectedValue, Object()).Cast(Of Integer)().Where(Function(x) x <> 999).ToArray() 'Nếu đã chọn toàn bộ (mới) thì để rỗng chi phí để ko bị thiếu thuốc và vt
                        Dim nhomChiPhis As Integer() = CType(mtsLoaiChiPhi.SelectedValue, Object()).Cast(Of Integer)().Where(Function(x) x = 999).ToArray()
                        Dim loaiChiPhiNames As String = String.Join(", ", loaiChiPhis.Select(Function(x) CType(x, LoaiChiPhiThus).DisplayedText()))

                        tbChiTiet = DB.StoredToDatatable(ProcNames.spgetchiphichuathu,
                                                         msg,
                                                         "makcb", SqlDbType.NVarChar, maKCB,
                                                         "mathuchi", SqlDbType.Int, If(AccessFlag = Add, DBNull.Value, maPhieuTC),
                                                         "sautt", SqlDbType.Bit, If(AccessFlag = Add, StInfo.DaThanhToan, SauThanhToan),
                                                         "napptthue", SqlDbType.Bit, iTdTachPhieuThuTienBN = 1,
                                                         "loaichiphi", SqlDbType.NVarChar, If(loaiChiPhis.Count = 0 OrElse loaiChiPhis.Count = 4, DBNull.Value, If(bCpNapCpThuTheoTlTach AndAlso nhomChiPhis.Count > 0, DBNull.Value, loaiChiPhiNames))
                                                         )
                        ' A reported error or a Nothing table aborts with the detail error
                        ' message.
                        If Not msg.IsNullOrEmpty() OrElse tbChiTiet Is Nothing Then _
                        msg = "Lỗi khi nạp chi tiết thu: " & msg.IsNullOrEmpty("Dữ liệu Nothing") : GoTo KetThuc

                        If tbChiTiet IsNot Nothing Then
                            ' Split-marker columns are added before the auto-split marking reads
                            ' them.
                            TaoCotDanhDauTach(tbChiTiet)

                            'Tự động tách nếu có chọn nạp tách theo nhóm thu ND
                            If bCpNapCpThuTheoTlTach AndAlso nhomChiPhis.Count > 0 Then

                                Dim duLieuTachs As List(Of DataRow) = Nothing
                                Dim dongTachs As Dictionary(Of List(Of DataRow), DataRow) = Nothing
                                Dim daTach As Boolean = False

                                dongTachs = New Dictionary(Of List(Of DataRow), DataRow)

                                ' DanhDauTuDongTach fills dongTachs with groups of rows, each
                                ' keyed to a header row, and sets daTach.
                                DanhDauTuDongTach(tbChiTiet, False, chkGomDcTong.Checked, dongTachs, daTach)

                                ' Only rows from groups whose header mathutien is in nhomChiPhis
                                ' are kept, and that list holds nothing but 999.
                                duLieuTachs = New List(Of DataRow)(dongTachs.Where(Function(x) nhomChiPhis.Contains(x.Value!mathutien)).SelectMany(Function(x) x.Key))

                                'Thêm khuyến cáo thuốc vào nếu có
                                If nhomChiPhis.Contains(999) Then
                                    ' Because AndAlso binds tighter, a row is added when any
                                    ' amount among tienbn, tiench and tiendc is non-zero while its
                                    ' matching chosen flag is null, and the row is not already in
                                    ' the list.
                                    For Each _dr As DataRow In tbChiTiet.Rows
                                        If Not duLieuTachs.Contains(_dr) _
                                       AndAlso (IsDBNull(_dr!tienbn, 0) <> 0 _
                                       AndAlso IsDBNull(_dr!dachonbn) _
                                       OrElse IsDBNull(_dr!tiench, 0) <> 0 _
                                       AndAlso IsDBNull(_dr!dachonch) _
                                       OrElse IsDBNull(_dr!tiendc, 0) <> 0 _
                                       AndAlso IsDBNull(_dr!dachondc) _
                                       ) Then
                                            duLieuTachs.Add(_dr)
                                        End If
                                    Next
                                End If

                                If loaiChiPhis.Count > 0 Then
                                    Dim chonPhiDichVu As Boolean = loaiChiPhis.Contains(LoaiChiPhiThus.Vatlieu.intval())
                                    Dim chonPhiGiuong As Boolean = loaiChiPhis.Contains(LoaiChiPhiThus.Giuong.intval())
                                    Dim phiKho As Boolean = loaiChiPhis.Contains(LoaiChiPhiThus.Khokb.intval())
                                    Dim phiThuoc As Boolean = loaiChiPhis.Contains(LoaiChiPhiThus.Thuoc.intval())

                                    For Each _dr As DataRow In tbChiTiet.Rows
                                        If Not duLieuTachs.Contains(_dr) _
                                       AndAlso (IsDBNull(_dr!tienbn, 0) <> 0 _
                                       AndAlso IsDBNull(_dr!dachonbn) _
                                       OrElse IsDBNull(_dr!tiench, 0) <> 0 _
                                       AndAlso IsDBNull(_dr!dachonch) _
                                       OrElse IsDBNull(_dr!tiendc, 0) <> 0 _
                                       AndAlso IsDBNull(_dr!dachondc) _
                                       ) Then
                                            ' Rows are mapped to the selected types: ladichvu 0
                                            ' with maloaik 2 or 3 to Khokb or Thuoc, and ladichvu
                                            ' 1 with maloaik 2 or 3 to Vatlieu or Giuong. For
                                            ' example, a row with ladichvu 1 and maloaik 3 is
                                            ' added only when Giuong is selected.
                                            If _dr!ladichvu = 0 AndAlso _
                                               ((_dr!maloaik = 2 AndAlso phiKho) OrElse (_dr!maloaik = 3 AndAlso phiThuoc)) _
                                            OrElse _dr!ladichvu = 1 AndAlso _
                                               ((_dr!maloaik = 2 AndAlso chonPhiDichVu) OrElse (_dr!maloaik = 3 AndAlso chonPhiGiuong)) Then
                                                duLieuTachs.Add(_dr)
                                            End If
                                        End If
                                    Next
                                End If

                                'Bắt buộc phải CopyToDatatable để khi hiển thị lưới ko bị lỗi là dữ liệu phải đc nạp toàn bộ từ đầu đến cuối
                                tbChiTiet = If(duLieuTachs.Count = 0, tbChiTiet.Clone(), duLieuTachs.CopyToDataTable())

                                If loaiChiPhis.Count = 0 _
                                AndAlso Not nhomChiPhis.Contains(999) _
                                AndAlso Not daTach _
                                Then
                                    If chkGomDcTong.Checked Then chkGomDcTong.Checked = False
                                End If
                            End If

                            ' CopyToDataTable cannot be used on an empty row list, so an empty
                            ' clone of the schema is used in that case. The marker columns are
                            ' then ensured on whichever table now replaces tbChiTiet.
                            TaoCotDanhDauTach(tbChiTiet)
                        End If

                    Else
                        ' In view mode the saved detail lines are read instead. The deleted flag
                        ' follows the ticket's dahuy value, as in the stub section.
                        Dim deleted As Boolean = False
                        Dim phieu As DataRow = Nothing

                        If flgNapPhHuy AndAlso SrcDsPhieu IsNot Nothing Then
                            phieu = (From dr As DataRow In SrcDsPhieu Where dr!mathuchi = maPhieuTC).FirstOrDefault()
                            If phieu IsNot Nothing Then deleted = IsDBNull(phieu!dahuy, False)
                        End If

                        ' An unsaved ticket id is sent as DBNull.
                        tbChiTiet = DB.StoredToDatatable(ProcNames.spgetchitietthuchi, msg, _
                                               "mathuchi", SqlDbType.NVarChar, If(maPhieuTC = Integer.MinValue, DBNull.Value, maPhieuTC), _
                                               "deleted", SqlDbType.Bit, deleted)
                        If Not msg.IsNullOrEmpty() OrElse tbChiTiet Is Nothing Then _
                        msg = "Lỗi khi nạp chi tiết thu: " & msg.IsNullOrEmpty("Dữ liệu Nothing") : GoTo KetThuc
                    End If

                    ' _tbChiTiet takes the new table only after every check has passed.
                    _tbChiTiet = tbChiTiet
                Else
                    ' Like "T*" matches ticket numbers that begin with T.
                    If Not AccessFlag = Add AndAlso MaLoaiTc = 3S AndAlso SoPhieu Like "T*" Then
                        _tbChiTiet = DB.StoredToDatatable(ProcNames.spgetchitietthuchi, msg, _
                                                 "mathuchi", SqlDbType.Int, maPhieuTC, _
                                                 "dlanthuchi", SqlDbType.Bit, True)

                        ' On success the table is kept as returned, without a Nothing check.
                        If Not msg.IsNullOrEmpty() Then msg = "Lỗi khi nạp chi tiết phiếu đã bị ẩn: " & msg : GoTo KetThuc
                    Else
                        _tbChiTiet = Nothing
                    End If
                End If
            End If

            ' The grid is rebound only when show is set; otherwise only the cached table changes.
            If show Then SrcChiTiet = _tbChiTiet
        End If

        'Nạp trạng thái phiếu - Để sau nạp cuống phiếu nếu có
        If IsSetBitOf(Datas.TrangThaiPhieu, data) AndAlso (data And Datas.DortalorPhieu) = 0 AndAlso Not _rDortalorPhieu Is Nothing Then
            Dim dakhoasoth As Boolean = False, dakhoacath As Boolean = False
            Dim tbDuyetHuy As DataTable = Nothing

            'Nạp trạng thái khóa sổ
            If maPhieuTC <> Integer.MinValue Then
                ' The month lock and the shift lock are checked for the ticket's date, with noitru
                ' true when madangtc is 1. An unsaved ticket skips both checks, so both flags stay
                ' False.
                dakhoasoth = DB.StoredExecuteScalar(ProcNames.spchkkhoaso, msg, _
                                           "ngay", SqlDbType.DateTime, _rDortalorPhieu!ngay, _
                                           "noitru", SqlDbType.Bit, IsDBNull(_rDortalorPhieu!madangtc, Integer.MinValue) = 1, _
                                           "maloaikhoaso", SqlDbType.Int, KhoaSo.MaLoaiKhoaSos.KhoaSoThang.intval())
                If Not msg.IsNullOrEmpty() Then msg = "Lỗi khi nạp trạng thái khóa sổ: " & msg : GoTo KetThuc
                dakhoacath = DB.StoredExecuteScalar(ProcNames.spchkkhoaso, msg, _
                                          "ngay", SqlDbType.DateTime, _rDortalorPhieu!ngay, _
                                          "noitru", SqlDbType.Bit, IsDBNull(_rDortalorPhieu!madangtc, Integer.MinValue) = 1, _
                                          "maloaikhoaso", SqlDbType.Int, KhoaSo.MaLoaiKhoaSos.KhoaCaTN.intval())
                If Not msg.IsNullOrEmpty() Then msg = "Lỗi khi nạp trạng thái khóa ca: " & msg : GoTo KetThuc

                ' Cancel approval is checked for every ticket type when the setting is 2, and only
                ' for type 1 when it is 1.
                If sdChucNangDuyetHuyThuChi = 2 OrElse (sdChucNangDuyetHuyThuChi = 1 AndAlso MaLoaiTc = 1S) Then
                    tbDuyetHuy = DB.StoredToDatatable(ProcNames.spchkthuchiduyethuy, msg, _
                                            "mathuchi", SqlDbType.Int, maPhieuTC, _
                                            "rettab", SqlDbType.Bit, True)
                    If Not msg.IsNullOrEmpty() Then msg = "Lỗi khi kiểm tra duyệt hủy: " & msg : GoTo KetThuc
                End If
            End If

            ' The lock flags are written into the stub row; dakhoa is true if either lock is set.
            _rDortalorPhieu!dakhoaso = dakhoasoth
            _rDortalorPhieu!dakhoaca = dakhoacath
            _rDortalorPhieu!dakhoa = dakhoasoth OrElse dakhoacath

            ' The approval fields are copied from the first returned row, under the same setting
            ' rule as the fetch.
            If tbDuyetHuy IsNot Nothing AndAlso (sdChucNangDuyetHuyThuChi = 2 OrElse (sdChucNangDuyetHuyThuChi = 1 AndAlso MaLoaiTc = 1S)) Then
                _rDortalorPhieu!daguiduyethuy = tbDuyetHuy.Rows(0)!daguiduyethuy
                _rDortalorPhieu!manvguiduyethuy = tbDuyetHuy.Rows(0)!manvguiduyethuy
                _rDortalorPhieu!ngayguiduyethuy = tbDuyetHuy.Rows(0)!ngayguiduyethuy
                _rDortalorPhieu!aiguiduyethuy = tbDuyetHuy.Rows(0)!aiguiduyethuy
                _rDortalorPhieu!daduyethuy = tbDuyetHuy.Rows(0)!daduyethuy
                _rDortalorPhieu!manvduyethuy = tbDuyetHuy.Rows(0)!manvduyethuy
                _rDortalorPhieu!ngayduyethuy = tbDuyetHuy.Rows(0)!ngayduyethuy
                _rDortalorPhieu!aiduyethuy = tbDuyetHuy.Rows(0)!aiduyethuy
            End If

            'Chỉ thực hiện khi sửa nếu muốn đụng trạng thái hủy của phiếu
            If Not AccessFlag = Add Then
                ' For an existing ticket the stub is fetched again, and only its cancel, tax,
                ' shift, signature and non-cash fields are copied into the current row. The row
                ' itself is not replaced.
                Dim deleted As Boolean = False, tbChuoiHuySua As DataTable
                Dim rChuoiHuySua As DataRow = Nothing

                If flgNapPhHuy AndAlso SrcDsPhieu IsNot Nothing Then
                    Dim phieu As DataRow = (From dr As DataRow In SrcDsPhieu Where dr!mathuchi = maPhieuTC).FirstOrDefault()

                    If phieu IsNot Nothing Then deleted = IsDBNull(phieu!dahuy, False)
                End If

                tbChuoiHuySua = DB.StoredToDatatable(ProcNames.spgetcuongphieuthuchi, msg, _
                                                   "mathuchi", SqlDbType.Int, maPhieuTC, _
                                                   "deleted", SqlDbType.Bit, deleted)
                If Not msg.IsNullOrEmpty() OrElse tbChuoiHuySua Is Nothing Then _
                msg = "Lỗi khi nạp lại cuống phiếu " & MaLoaiTc.DisplayedText() & ": " & msg.IsNullOrEmpty("Dữ liệu Nothing") : GoTo KetThuc

                ' When the ticket is not found, those fields are cleared and daxoa is set to
                ' False. Optional columns are touched only if the row's table has them.
                If tbChuoiHuySua Is Nothing OrElse tbChuoiHuySua.Rows.Count = 0 Then
                    _rDortalorPhieu!ngayhuy = DBNull.Value
                    _rDortalorPhieu!manvhuy = DBNull.Value
                    _rDortalorPhieu!daxoa = False
                    _rDortalorPhieu!guilenthue = DBNull.Value
                    _rDortalorPhieu!makhoaca = DBNull.Value
                    If _rDortalorPhieu.Table.Columns.Contains("daky") Then _rDortalorPhieu!daky = DBNull.Value
                    If _rDortalorPhieu.Table.Columns.Contains("tienmat") Then _rDortalorPhieu!tienmat = DBNull.Value

                    If _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat") Then
                        _rDortalorPhieu!dattkhongtienmat = DBNull.Value
                        _rDortalorPhieu!keyttkhongtienmat = DBNull.Value
                    End If
                Else
                    rChuoiHuySua = tbChuoiHuySua.Rows(0)

                    _rDortalorPhieu!ngayhuy = rChuoiHuySua!ngayhuy
                    _rDortalorPhieu!manvhuy = rChuoiHuySua!manvhuy
                    _rDortalorPhieu!daxoa = IsDBNull(rChuoiHuySua!daxoa, False)
                    _rDortalorPhieu!guilenthue = rChuoiHuySua!guilenthue
                    _rDortalorPhieu!makhoaca = rChuoiHuySua!makhoaca
                    If _rDortalorPhieu.Table.Columns.Contains("daky") Then _rDortalorPhieu!daky = rChuoiHuySua!daky
                    If _rDortalorPhieu.Table.Columns.Contains("tienmat") Then _rDortalorPhieu!tienmat = rChuoiHuySua!tienmat
                    If _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat") Then
                        _rDortalorPhieu!dattkhongtienmat = rChuoiHuySua!dattkhongtienmat
                        _rDortalorPhieu!keyttkhongtienmat = rChuoiHuySua!keyttkhongtienmat
                    End If
                End If

                'Cập nhật trạng thái hủy phiếu
                HienThiTrangThaiKySo()
                ' The status displays are redrawn from the refreshed fields.
                HienThiTrangTtKhongTienMat()
            End If
        End If

        'Nạp tiền CPCT theo cấu hình
        If _
        IsSetBitOf(Datas.ChiPhiChuaThu, data) _
        AndAlso _viewMode = ViewModes.LapPhieu _
        AndAlso AccessFlag = View _
        Then
            ' Uncharged costs are bound straight into the detail grid only in the ticket-entry
            ' view while AccessFlag is View. Parameters follow the same rules as the type-1 detail
            ' load.
            Dim loaiChiPhis As Integer() = CType(mtsLoaiChiPhi.SelectedValue, Object()).Cast(Of Integer)().Where(Function(x) x <> 999).ToArray() 'Nếu đã chọn toàn bộ (mới) thì để rỗng chi phí để ko bị thiếu thuốc và vt
            Dim nhomChiPhis As Integer() = CType(mtsLoaiChiPhi.SelectedValue, Object()).Cast(Of Integer)().Where(Function(x) x = 999).ToArray()
            Dim loaiChiPhiNames As String = String.Join(", ", loaiChiPhis.Select(Function(x) CType(x, LoaiChiPhiThus).DisplayedText()))

            SrcChiTiet = DB.StoredToDatatable(ProcNames.spgetchiphichuathu,
                                   msg,
                                   "makcb", SqlDbType.NVarChar, maKCB,
                                   "mathuchi", SqlDbType.Int, If(AccessFlag = Add, DBNull.Value, maPhieuTC),
                                   "sautt", SqlDbType.Bit, If(AccessFlag = Add, StInfo.DaThanhToan, SauThanhToan),
                                   "napptthue", SqlDbType.Bit, iTdTachPhieuThuTienBN = 1,
                                   "loaichiphi", SqlDbType.NVarChar, If(loaiChiPhis.Count = 0 OrElse loaiChiPhis.Count = 4, DBNull.Value, If(bCpNapCpThuTheoTlTach AndAlso nhomChiPhis.Count > 0, DBNull.Value, loaiChiPhiNames))
                                   )
        End If

        ' The codes are committed only when no error occurred, and may differ from the arguments.
        ' The print buttons are keyed to the resulting ticket number and id.
        Me._MaKCB = maKCB
        Me._MaThuChi = maPhieuTC
        sMakcbLink = _MaKCB
        btnInPhieu.KeyData = SoPhieu
        btnInHoaDon.KeyData = SoPhieu
        btnInPhieu.KeySoLanBamIn = MaThuChi
        btnInHoaDon.KeySoLanBamIn = MaThuChi

        ' The print-layout style is rendered by clicking the print button with immediate printing
        ' turned off and _flgViewPrtDoc set. Both are restored after the click even if it throws,
        ' because the exception is caught into msg.
        If IsSetBitOf(Datas.ChiTietPhieu, data) AndAlso _viewMode = ViewModes.XemPhieu AndAlso _kieuChiTietPhieu = KieuChiTiets.MauIn Then
            If maPhieuTC = Integer.MinValue Then
                docViewer.Document = Nothing
            Else
                Dim ex As Exception

                _flgViewPrtDoc = True

                Dim inLuon As Boolean = btnInPhieu.InLuon

                btnInPhieu.InLuon = False

                Try
                    btnInPhieu.PerformClick()
                Catch ex
                    msg = "Lỗi khi nạp mẫu in: " & ex.Message
                End Try

                btnInPhieu.InLuon = inLuon
                _flgViewPrtDoc = False

                If Not msg.IsNullOrEmpty() Then GoTo KetThuc
            End If
        End If

' Every error jump lands here; the cursor is reset only when this call set the wait cursor.
KetThuc:
        If Not mouseBusy Then SetCursor(Cursors.Default)
    End Sub
#End Region

End Class
