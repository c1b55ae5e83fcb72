' Fills the voucher form frmThuChi from the database through DoGetData, which takes a patient
' code, a voucher id and a Datas bit set, and loads only the sections whose bits are set. Sections
' pass data to each other through form fields instead of return values: the patient money table,
' the voucher list bound to dtgDsPhieu, the header row _rDortalorPhieu and the detail table are
' written by earlier sections and read by later ones. The voucher id itself may be replaced along
' the way, and Integer.MinValue stands for "no voucher" throughout. Errors come back through the
' ByRef msg, and the keys are stored in _MaKCB and _MaThuChi only when the routine runs to the
' end.
Imports LrSystemCore
Imports LrConfig.clsConfig
Imports CommonLibrary
Imports LrHelperCore
Imports LrPhieuKhamCore
Imports LrEnums
Imports PelreTra.CommonLibrary


Partial Public Class frmThuChi
    Inherits Form

#Region "Các hàm xử lý"


    ''' <summary>
    ''' Nạp dữ liệu
    ''' </summary>
    ''' <param name="maKCBNap">Mã KCB bệnh nhân</param>
    ''' <param name="maThuChiNap">Mã thu-chi</param>
    ''' <param name="data">Loại dữ liệu cần nạp vào</param>
    ''' <param name="hienThi">Có hiển thị hay ko</param>
    ''' <param name="msg">Nội dung thông báo (nếu có)</param>
    ''' <remarks></remarks>
    Private Sub DoGetData(ByVal maKCBNap As String, ByVal maThuChiNap As Integer, ByVal data As Datas, ByVal hienThi As Boolean, ByRef msg As String)
        ' Loads only the sections whose bits are set in data, in a fixed order. Later sections
        ' read what earlier ones wrote: the resolved maKCBNap, _tbTienBN, SrcDsPhieu, _rDortalorPhieu
        ' and the maThuChiNap chosen from the grid. Any failure sets msg and jumps to lh_exit, so
        ' later sections are not loaded.
        _tScTime = DateTime.Now
        ' The start time goes into _tScTime, and lh_exit measures the whole run from it. Each
        ' section below reuses the shared _tTc1Time and _tTc2Time pair for its own timing, so
        ' those two fields only hold the timing of the most recent section.
        WriteLineConsole(_tScTime.ToString & ": Bắt đầu nạp dữ liệu DoGetData [MaKCB = " & maKCBNap & " - MaThuChi = " & maThuChiNap & "]", True)
        Console.WriteLine("DoGetData: " & maKCBNap)
        ' Remembers whether a wait cursor was already showing. When a caller has already set it,
        ' this call neither sets it nor resets it at lh_exit, so the caller's own cursor handling
        ' is left alone.
        Dim isWaitCursor As Boolean = ModGiapSys.IsWaitCursor()
        If Not isWaitCursor Then ModGiapSys.SetCursor(Cursors.WaitCursor)
        ' Every database helper below reports failure by writing into msg, and each section checks
        ' msg right after its call. Clearing it here means a leftover text from the caller cannot
        ' look like a failure in the first section.
        msg = ""

        ' The patient status also runs when only ThongTinHC is requested, because the admin
        ' section needs the patient code as resolved by StInfo and not only the raw argument.
        If IsSetBitOf(Datas.TrangThaiBN, data) OrElse IsSetBitOf(Datas.ThongTinHC, data) Then
            '----------------------------------------------------------------------------------------------------
            'Lấy trạng thái hiện tại của bệnh nhân
            '----------------------------------------------------------------------------------------------------
            _tTc1Time = DateTime.Now
            ' SetMaKCB fills _TrangThaiBN and reports errors through msg. Any text in msg stops
            ' the whole load here, before any later section reads the patient code.
            StInfo.SetMaKCB(maKCBNap, _TrangThaiBN, msg)
            If Not ModGiapSys.IsNullOrEmpty(msg) Then GoTo lh_exit
            ' From here on, every later section and the final _MaKCB use the code held by StInfo
            ' after SetMaKCB, instead of the argument as passed in.
            maKCBNap = StInfo.MaKCB
            ' The payment button is given the patient only while it is visible, so a hidden button
            ' keeps whatever patient it had before.
            If btnThanhToan.Visible Then btnThanhToan.NapBenhNhan(maKCBNap)
            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong trạng thái bệnh nhân - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If

        '----------------------------------------------------------------------------------------------------
        'Lấy thông tin bệnh nhân trong sổ hành chính
        '----------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.ThongTinHC, data) Then
            _tTc1Time = DateTime.Now
            ' Two display paths exist. When no replacement control _ucHanhChinhRep is set, the
            ' built-in uctHanhChinh loads the patient, and a False result stops the whole load.
            ' Otherwise the replacement loads with both extra arguments set to 0, and its result
            ' is not checked.
            If _ucHanhChinhRep Is Nothing Then
                If Not uctHanhChinh.NapBenhNhan(maKCBNap) Then GoTo lh_exit
            Else
                _ucHanhChinhRep.NapBenhNhan(maKCBNap, 0, 0)
            End If

            ' Rank and unit are loaded only when HienThongTinQN is on. With the flag off,
            ' txtCapBac and txtDonVi keep whatever text they already had.
            If HienThongTinQN Then
                'Nạp thông tin quân nhân (cấp bậc, đơn vị)
                Dim tbQn As DataTable = DB.StoredToDatatable(ProcNames.spgetthongtinqn, msg _
                                                             , "makcb", SqlDbType.NVarChar, maKCBNap _
                                                             )
                If Not ModGiapSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp thông tin quân nhân: " & msg
                    GoTo lh_exit
                End If

                ' When the procedure returns no row, the fields in fpnQuanNhan are wiped, so
                ' values from a previously loaded patient do not stay on screen.
                If tbQn.Rows.Count = 0 Then
                    CommonComponents.ModSystem.WipeText(True, True, fpnQuanNhan)
                Else
                    With tbQn.Rows(0)
                        txtCapBac.Text = .Item("tencapbac").ToString()
                        txtDonVi.Text = .Item("tendonvi").ToString()
                    End With
                End If
            End If
            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong thông tin hành chính - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If

        '----------------------------------------------------------------------------------------------------
        'Lấy thông tin của nhân viên
        '----------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.ThongTinThuChi, data) AndAlso iAnThongTinThuChiNV = 0 Then
            _tTc1Time = DateTime.Now
            ' The staff totals depend only on the logged-in user iNguoiDungID_ and the form's
            ' voucher type MaLoaiTc, not on the patient. That is why this section has no check on
            ' maKCBNap. It is skipped entirely when iAnThongTinThuChiNV is non-zero.
            Dim tpThu As DataTable = DB.StoredToDatatable(ProcNames.spgetthongtinthuchinv, msg _
                                                               , "manv", SqlDbType.NVarChar, iNguoiDungID_ _
                                                               , "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc) _
                                                               )
            If Not ModGiapSys.IsNullOrEmpty(msg) OrElse tpThu Is Nothing Then
                ' The two-argument IsNullOrEmpty returns msg, or the fallback text when msg is
                ' empty. The error text therefore always gives a reason, even when the only
                ' problem was a table that came back as Nothing.
                msg = "Lỗi khi nạp dữ liệu thu của nhân viên: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                GoTo lh_exit
            End If

            txtTenNhanVien.Text = tpThu.Rows(0).Item("tennv").ToString()
            txtTongPhieu.Text = tpThu.Rows(0).Item("tongphieu")
            ToolTip.SetToolTip(txtTongPhieu, ModDocSo.DocSo(tpThu.Rows(0).Item("tongphieu"), False))
            ' iDinhDangTienThu chooses between two formatting paths. A negative value is first
            ' passed to Round and the result is formatted with 0 decimals. A value of zero or more
            ' is used directly as the decimal count, for example 2 gives FormatNumber(tongtien, 2,
            ' ...). The same rule is used again for tienbndua and tientrabn further down.
            If iDinhDangTienThu < 0 Then
                txtTongTien.Text = ModHieuSys.FormatNumber(ModGiapSys.Round(tpThu.Rows(0).Item("tongtien"), iDinhDangTienThu), 0, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
            Else
                txtTongTien.Text = ModHieuSys.FormatNumber(tpThu.Rows(0).Item("tongtien"), iDinhDangTienThu, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
            End If
            ToolTip.SetToolTip(txtTongTien, ModDocSo.DocSo(tpThu.Rows(0).Item("tongtien"), False))

            ' When the procedure returns an empty staff name, the logged-in user's full name
            ' sHoTenNguoiDung_ is shown instead.
            If txtTenNhanVien.Text.IsNullOrEmpty Then txtTenNhanVien.Text = sHoTenNguoiDung_

            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong thông tin thu của nhân viên - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If

        '----------------------------------------------------------------------------------------------------
        'Lấy thông tin tiền thu của bệnh nhân
        '----------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.DuLieuTienBN, data) Then
            _tTc1Time = DateTime.Now
            ' With no patient code, the money boxes are cleared and both _tbTienBN and _rTienBN
            ' are set to Nothing. The voucher display and the shortage calculation later in this
            ' call then see no patient money data.
            If maKCBNap.IsNullOrEmpty Then
                ModGiapSys.WipeText(True, False, txtTongChiPhi, txtTienPhaiNop, txtTienDaNop)
                _tbTienBN = Nothing
                _rTienBN = Nothing
            Else
                _tbTienBN = DB.StoredToDatatable(ProcNames.spgettienbenhnhan, msg _
                                                             , "makcb", SqlDbType.NVarChar, maKCBNap _
                                                             )
                ' _rTienBN is the first row, or Nothing when the table is missing or empty. An
                ' empty table is not an error: it only clears the boxes below, while a missing
                ' table stops the load.
                _rTienBN = If(_tbTienBN Is Nothing OrElse _tbTienBN.Rows.Count = 0, Nothing, _tbTienBN.Rows(0))
                If Not ModGiapSys.IsNullOrEmpty(msg) OrElse _tbTienBN Is Nothing Then
                    msg = "Lỗi khi nạp dữ liệu chi phí bệnh nhân: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                    GoTo lh_exit
                End If

                ' ChonTongChiPhis decides what goes in the total-cost box. With TongSauTru the box
                ' shows tongchiphi minus tongtientru, for example 1,000,000 - 200,000 = 800,000.
                ' Otherwise it shows tongchiphi as is. The tooltip always reads the raw
                ' tongchiphi.
                If _chonTongChiPhi = ChonTongChiPhis.TongSauTru Then
                    txtTongChiPhi.Text = If(_rTienBN Is Nothing, "", ModHieuSys.FormatNumber(_rTienBN("tongchiphi") - _rTienBN("tongtientru"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
                Else
                    txtTongChiPhi.Text = If(_rTienBN Is Nothing, "", ModHieuSys.FormatNumber(_rTienBN("tongchiphi"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
                End If
                If _rTienBN Is Nothing Then
                    ' A patient with a money table but no row gets the payable and paid boxes
                    ' cleared, and the label and colour are left as they were.
                    ModGiapSys.WipeText(True, False, txtTongPhaiNop, txtTienPhaiNop, txtTienDaNop)
                Else
                    ToolTip.SetToolTip(txtTongChiPhi, ModDocSo.DocSo(_tbTienBN.Rows(0).Item("tongchiphi"), False))
                    txtTongPhaiNop.Text = ModHieuSys.FormatNumber(_tbTienBN.Rows(0).Item("tongpnop"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    ToolTip.SetToolTip(txtTongPhaiNop, ModDocSo.DocSo(_tbTienBN.Rows(0).Item("tongpnop"), False))
                    ' tongclpnop is signed, and only its absolute value is displayed; the sign
                    ' picks the label, tooltip and colour. For example, -50,000 shows 50,000 in
                    ' blue labelled "Được T.Lại", while 0 or 120,000 shows in red labelled "Còn
                    ' P.Nộp".
                    txtTienPhaiNop.Text = ModHieuSys.FormatNumber(Math.Abs(_tbTienBN.Rows(0).Item("tongclpnop")), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    ToolTip.SetToolTip(txtTienPhaiNop, ModDocSo.DocSo(Math.Abs(_tbTienBN.Rows(0).Item("tongclpnop")), False))
                    txtTienDaNop.Text = ModHieuSys.FormatNumber(_tbTienBN.Rows(0).Item("tongdnop"), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    ToolTip.SetToolTip(txtTienDaNop, ModDocSo.DocSo(_tbTienBN.Rows(0).Item("tongdnop"), False))
                    If _tbTienBN.Rows(0).Item("tongclpnop") >= 0 Then
                        lbPhaiNopThem.Text = "Còn P.Nộp"
                    Else
                        lbPhaiNopThem.Text = "Được T.Lại"
                    End If
                    ToolTip.SetToolTip(lbPhaiNopThem, If(_tbTienBN.Rows(0).Item("tongclpnop") >= 0, "Tổng tiền bệnh nhân còn phải nộp.", "Tổng tiền bệnh nhân được trả lại."))
                    txtTienPhaiNop.ForeColor = If(_tbTienBN.Rows(0).Item("tongclpnop") >= 0, Color.Red, Color.Blue)
                End If
            End If

            '----------------------------------------------------------------------------------------------------
            'Cộng tiền miễn giảm
            '----------------------------------------------------------------------------------------------------
            CongTienMienGiam()
            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong chi phí của bệnh nhân - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If

        '----------------------------------------------------------------------------------------------------
        'Lấy danh sách các phiếu của bệnh nhân (phiếu thu hoặc phiếu chi)
        '----------------------------------------------------------------------------------------------------
        Dim theoDoiHuy As Boolean = _flgNapPhHuy
        ' theoDoiHuy is a copy of _flgNapPhHuy taken just above, used by this section and later
        ' ones. When it is true, phieudaxoa is passed as DBNull so the list is not filtered on
        ' that flag, and later sections read the chosen row's dahuy column to ask for the
        ' cancelled copy of the voucher.
        If IsSetBitOf(Datas.DanhSachPhieu, data) Then
            _tTc1Time = DateTime.Now
            ' With no patient code the grid is still rebound below, to an empty source, so the
            ' previous patient's vouchers disappear.
            If maKCBNap.IsNullOrEmpty Then
                _tbDsPhieu = Nothing
            Else
                Dim tbDsPhieu As DataTable = DB.StoredToDatatable(ProcNames.spgetdsphieuthuchibn, msg _
                                                             , "makcb", SqlDbType.NVarChar, maKCBNap _
                                                             , "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc) _
                                                             , "phieudaxoa", SqlDbType.Bit, If(theoDoiHuy, DBNull.Value, False) _
                                                             )
                If Not ModGiapSys.IsNullOrEmpty(msg) OrElse tbDsPhieu Is Nothing Then
                    msg = "Lỗi khi nạp danh sách phiếu " & DisplayedText(MaLoaiTc) & ": " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                    GoTo lh_exit
                End If
                ' _tbDsPhieu is replaced only after a successful load, so a failed call keeps the
                ' old list bound.
                _tbDsPhieu = tbDsPhieu
            End If

            ' The current row index and the scroll position are read before SrcDsPhieu is
            ' assigned, because rebinding the grid resets both. Integer.MinValue marks "no current
            ' cell".
            Dim foundedRowIndex As Integer = If(dtgDsPhieu.CurrentCell Is Nothing, Integer.MinValue, dtgDsPhieu.CurrentCell.RowIndex)
            Dim currentFirstDisplayedScrollingRowIndex As Integer = dtgDsPhieu.FirstDisplayedScrollingRowIndex
            SrcDsPhieu = _tbDsPhieu
            ' The old scroll position is restored only if it is still inside the new row count.
            ' Setting FirstDisplayedScrollingRowIndex outside that range would throw.
            If currentFirstDisplayedScrollingRowIndex >= 0 AndAlso currentFirstDisplayedScrollingRowIndex < dtgDsPhieu.RowCount Then dtgDsPhieu.FirstDisplayedScrollingRowIndex = currentFirstDisplayedScrollingRowIndex
            ' Looks for the requested voucher in the data table by mathuchi. Rows are compared
            ' with "=", so a row with a null mathuchi will not match.
            Dim rowFound As DataRow = If(SrcDsPhieu Is Nothing, Nothing, SrcDsPhieu.Rows().Cast(Of DataRow).Where(Function(it) it("mathuchi") = maThuChiNap).FirstOrDefault())
            ' The column to keep selected is the current cell's column. Without a current cell it
            ' is the first displayed cell's column, or dtcTienBN when the grid has no rows.
            Dim currentVisibleColumnIndex As Integer = If(dtgDsPhieu.CurrentCell IsNot Nothing, dtgDsPhieu.CurrentCell.ColumnIndex, If(dtgDsPhieu.RowCount = 0, dtcTienBN.Index, dtgDsPhieu.FirstDisplayedCell.ColumnIndex))
            ' Finds the grid row by comparing each row's DataBoundItem.Row by reference with the
            ' data row. A row that exists in the table but is filtered out of the default view is
            ' therefore not found.
            Dim rowFoundedVisible As DataGridViewRow = If(rowFound Is Nothing, Nothing, dtgDsPhieu.Rows.Cast(Of DataGridViewRow).Where(Function(it) DirectCast(it.DataBoundItem, DataRowView).Row Is rowFound).FirstOrDefault())
            If rowFoundedVisible Is Nothing Then
                ' When the requested voucher is not visible, the fallback row is the previously
                ' selected index, or the last row when no voucher was asked for or that index is
                ' out of range. For example, with 5 rows: previous index 2 selects row 2; previous
                ' index 7, or maThuChiNap = Integer.MinValue, selects row 4.
                rowFoundedVisible = If(dtgDsPhieu.RowCount <= 0, Nothing, dtgDsPhieu.Rows(If(maThuChiNap = Integer.MinValue OrElse foundedRowIndex < 0 OrElse foundedRowIndex >= dtgDsPhieu.RowCount, dtgDsPhieu.RowCount - 1, foundedRowIndex)))
                ' The fallback row's id replaces maThuChiNap, so the header, details, lock status
                ' and final _MaThuChi all follow the row actually selected. The id is read through
                ' DefaultView by grid index because the grid shows the view's order.
                If rowFoundedVisible IsNot Nothing Then maThuChiNap = SrcDsPhieu.DefaultView.Item(rowFoundedVisible.Index).Row("mathuchi")
            End If
            ' Setting CurrentCell to Nothing on an empty grid clears the selection, so no cell
            ' points at the previous patient's list.
            dtgDsPhieu.CurrentCell = If(rowFoundedVisible Is Nothing, Nothing, dtgDsPhieu.Rows(rowFoundedVisible.Index).Cells(currentVisibleColumnIndex))
            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong danh sách phiếu " & DisplayedText(MaLoaiTc) & " của bệnh nhân - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If

        '----------------------------------------------------------------------------------------------------
        'Mặc định tiền thu-chi của bệnh nhân và vật tư đã tạm ứng (nếu có)
        '----------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.MacDinhTien, data) AndAlso MaLoaiTc <> LrHelperCore.MaLoaiTCs.Chi_Trang Then
            ' Default amounts are not loaded for Chi_Trang. For a new voucher (Insert) mathuchi is
            ' sent as DBNull, so the procedure has no saved voucher to match. _tbTienMacDinh is
            ' read later by the chkGomDcTong rule.
            _tbTienMacDinh = DB.StoredToDatatable(ProcNames.spgettienthuchimacdinhbn, msg _
                                                               , "makcb", SqlDbType.NVarChar, maKCBNap _
                                                               , "mathuchi", SqlDbType.Int, If(AccessFlag = AccessFlags.Insert, DBNull.Value, maThuChiNap) _
                                                               )
            If Not ModGiapSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu mặc định tiền chi: " & msg
                GoTo lh_exit
            End If
        End If

        '----------------------------------------------------------------------------------------------------
        'Lấy thông tin tiền trên phiếu
        '----------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.DortalorPhieu, data) Then
            _tTc1Time = DateTime.Now
            Dim tienDcTong As Decimal = 0D
            'Nếu không có mã điều trị hoặc mã thu-chi thì đưa ra giao diện trống vào thông tin trống (số phiếu nếu có cũng phải thể hiện).
            If maKCBNap.IsNullOrEmpty OrElse maThuChiNap = Integer.MinValue Then
                ' With no patient or no voucher, the header is replaced by a fresh row from the
                ' same table. The panel then binds to an empty row that has the same columns. If
                ' there was no header before, it stays Nothing.
                If _rDortalorPhieu IsNot Nothing Then _rDortalorPhieu = _rDortalorPhieu.Table.NewRow
            Else
                Dim ds As DataSet = Nothing
                Dim tbChiPhi As DataTable = Nothing
                Dim deleted As Boolean = False
                ' When cancelled vouchers are tracked, the dahuy flag of the list row decides
                ' whether the procedure is asked for the deleted copy. A voucher that is not in
                ' the list is treated as not deleted.
                If theoDoiHuy AndAlso SrcDsPhieu IsNot Nothing Then
                    Dim dr As DataRow = SrcDsPhieu.AsEnumerable().Where(Function(it) it("mathuchi") = maThuChiNap).FirstOrDefault()
                    If dr IsNot Nothing Then deleted = ModGiapSys.IsDBNull(dr("dahuy"), False)
                End If
                ' The dataset is read by position: table 0 is the header, 2 the vouchers and 3 the
                ' gift cards. Table 1 is not read here.
                ds = DB.StoredToDataset(ProcNames.spgetcuongphieuthuchi, msg _
                                        , "mathuchi", SqlDbType.Int, maThuChiNap _
                                        , "deleted", SqlDbType.Bit, deleted _
                                        )
                If Not ModGiapSys.IsNullOrEmpty(msg) OrElse ds Is Nothing Then
                    msg = "Lỗi khi nạp cuống phiếu " & DisplayedText(MaLoaiTc) & ": " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                    GoTo lh_exit
                Else
                    tbChiPhi = ds.Tables(0)
                    _tbVoucher = ds.Tables(2)
                    _tbGiftCard = ds.Tables(3)

                    ' An id with no header row produces a blank header filled with the thuchi
                    ' defaults. maThuChiNap becomes Integer.MinValue, so the detail section (when
                    ' updating) and the lock section treat it as "no voucher".
                    If tbChiPhi.Rows.Count = 0 Then
                        ModHieuCom.LayGiaTriMacDinh(tbChiPhi, TbNames.thuchi)
                        Dim drTc As DataRow = tbChiPhi.NewRow
                        tbChiPhi.Rows.Add(drTc)
                        maThuChiNap = Integer.MinValue
                    Else
                        ' A voucher of another type is refused before _rDortalorPhieu is replaced, so
                        ' the previously bound header stays on screen.
                        If tbChiPhi.Rows(0)("maloaitc") <> IntVal(MaLoaiTc) Then
                            msg = "Bạn không thể nạp phiếu [" & DisplayedText(CType(tbChiPhi.Rows(0)("maloaitc"), LrHelperCore.MaLoaiTCs)) & "] trên cửa sổ này."
                            GoTo lh_exit
                        End If
                    End If
                    ' From here _rDortalorPhieu is the row read by the display code, the
                    ' funding-source form, the detail section and the lock-status section further
                    ' down.
                    _rDortalorPhieu = If(tbChiPhi Is Nothing, Nothing, tbChiPhi.Rows(0))

                    '__________________________________________________________________________________________________
                    'Lấy điều chỉnh tổng của bệnh nhân
                    '__________________________________________________________________________________________________
                    If Not IsViewMode AndAlso _rDortalorPhieu IsNot Nothing Then
                        ' The total adjustment is fetched only outside view mode. It is written
                        ' into the header's tiendctong column later, and only when hienThi is set.
                        tienDcTong = DB.StoredExecuteScalar(ProcNames.spgettiendctong, msg _
                                                                        , "makcb", SqlDbType.NVarChar, maKCBNap _
                                                                        , "mathuchi", SqlDbType.Int, If(AccessFlag = AccessFlags.Insert, DBNull.Value, maThuChiNap) _
                                                                        , "maloaitc", SqlDbType.Int, IntVal(MaLoaiTc) _
                                                                        )
                        If Not ModGiapSys.IsNullOrEmpty(msg) Then
                            msg = "Lỗi khi nạp tiền điều chỉnh tổng: " & msg
                            GoTo lh_exit
                        End If
                    End If

                    '__________________________________________________________________________________________________
                    ' Tính lại số tiền thiếu
                    '__________________________________________________________________________________________________
                    If txtTienThieu.Visible Then
                        ' The shortage starts from the patient's signed outstanding amount. When
                        ' updating or duplicating, the voucher's saved sotien (its Original
                        ' version) is added back. For example, an outstanding 100,000 plus a saved
                        ' 300,000 gives 400,000, shown in red as "Tiền thiếu"; a result of -20,000
                        ' shows 20,000 in red as "Tiền thừa"; only 0 is shown in blue.
                        Dim tongTienThieu As Double = _tbTienBN.Rows(0).Item("tongclpnop")
                        If (AccessFlag = AccessFlags.Update OrElse AccessFlag = AccessFlags.Duplicate) AndAlso _rDortalorPhieu IsNot Nothing Then tongTienThieu += ModGiapSys.IsDBNull(_rDortalorPhieu("sotien", DataRowVersion.Original), 0)
                        txtTienThieu.Text = ModHieuSys.FormatNumber(Math.Abs(tongTienThieu), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                        ToolTip.SetToolTip(txtTienThieu, ModDocSo.DocSo(Math.Abs(tongTienThieu), False))
                        txtTienThieu.ForeColor = If(tongTienThieu = 0, Color.Blue, Color.Red)
                        If tongTienThieu >= 0 Then
                            lbPhaiNopThemCopy.Text = "Tiền thiếu"
                            ToolTip.SetToolTip(lbPhaiNopThemCopy, "Tổng tiền bệnh nhân thực tế phải nộp thêm.")
                        Else
                            lbPhaiNopThemCopy.Text = "Tiền thừa"
                            ToolTip.SetToolTip(lbPhaiNopThemCopy, "Tổng tiền thực tế bệnh nhân được trả lại.")
                        End If
                    End If
                End If
            End If

            ' With hienThi off, the header is loaded but not shown. The status, voucher and
            ' gift-card helpers after this block still run in both cases.
            If hienThi Then
                ' Hiển thị phiếu
                '-------------------------------------------------------------------------------------
                CommonComponents.ComUlt.BindingPullData(_rDortalorPhieu, True, True, pnlDortalorPhieu)
                ' The amount in words is cleared when there is no header or sotien is null;
                ' otherwise SetTienBangSo fills it from sotien.
                If _rDortalorPhieu Is Nothing OrElse ModGiapSys.IsDBNull(_rDortalorPhieu("sotien")) Then
                    txtTienBangSo.Text = ""
                Else
                    SetTienBangSo(_rDortalorPhieu("sotien"))
                End If

                ' The date is formatted as dd/MM/yyyy HH:mm, and an empty string is shown when
                ' there is no header or the date is null.
                uctNgayLap.Text = If(_rDortalorPhieu Is Nothing, "", If(ModGiapSys.IsDBNull(_rDortalorPhieu("ngay")), "", CDate(_rDortalorPhieu("ngay")).ToString("dd/MM/yyyy HH:mm")))
                ' tiendct keeps the adjustment saved on the voucher before the header's tiendctong
                ' is overwritten with the fresh value. The checkbox rule below needs the saved
                ' value, while the label needs the fresh one.
                Dim tiendct As Decimal = If(_rDortalorPhieu Is Nothing, 0, ModGiapSys.IsNullOrEmpty(_rDortalorPhieu("tiendctong"), 0))
                If Not IsViewMode AndAlso _rDortalorPhieu IsNot Nothing Then
                    tiendct = ModGiapSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0)
                    _rDortalorPhieu("tiendctong") = tienDcTong
                End If

                ' The label shows the adjustment amount only when it is non-zero, and negates it
                ' for Chi_HoanUng. For example, tiendctong 50,000 on a Chi_HoanUng voucher appends
                ' "(-50,000)" in the form's money format.
                chkGomDcTong.Text = "Bao gồm điều chỉnh tổng chi phí" & If(_rDortalorPhieu IsNot Nothing AndAlso ModGiapSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) <> 0, " (" & ModHieuSys.FormatNumber(_rDortalorPhieu("tiendctong") * If(MaLoaiTc = LrHelperCore.MaLoaiTCs.Chi_HoanUng, DirectCast(-1, Integer), DirectCast(1, Integer)), iDinhDangThanhTien_, 0, iAnSo0VoNghiaTienTrenCacCs = 0) & ")", "")
                If IsViewMode Then
                    ' In view mode the box simply shows whether the stored adjustment is non-zero.
                    chkGomDcTong.Checked = _rDortalorPhieu IsNot Nothing AndAlso ModGiapSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) <> 0
                Else
                    ' When editing, the box is ticked only if several conditions all hold. First,
                    ' an existing voucher already had a non-zero saved adjustment, or a new
                    ' voucher is created after the patient has paid. Second, the fresh adjustment
                    ' is non-zero. Third, it is not a Chi_HoanUng voucher that has default amounts
                    ' where bSdThuChiVetTien is on or tienchihu is 0.
                    chkGomDcTong.Checked = If(AccessFlag <> AccessFlags.Insert AndAlso tiendct <> 0 OrElse AccessFlag = AccessFlags.Insert AndAlso StInfo.DaThanhToan, True, False) AndAlso _rDortalorPhieu IsNot Nothing AndAlso ModGiapSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) <> 0 AndAlso Not (MaLoaiTc = LrHelperCore.MaLoaiTCs.Chi_HoanUng AndAlso _tbTienMacDinh IsNot Nothing AndAlso (bSdThuChiVetTien OrElse _tbTienMacDinh.Rows(0).Item("tienchihu") = 0))
                End If

                ' maloaiphieuchi decides both checkboxes. A null value maps to Integer.MinValue,
                ' so neither box is ticked. chkChiTraLai also steers the Chi_HoanUng detail load
                ' further down.
                chkChiTienCom.Checked = _rDortalorPhieu IsNot Nothing AndAlso ModGiapSys.IsDBNull(_rDortalorPhieu("maloaiphieuchi"), Integer.MinValue) = IntVal(LrHelperCore.MaLoaiPhieuChis.ChiPhiCom)
                chkChiTraLai.Checked = _rDortalorPhieu IsNot Nothing AndAlso ModGiapSys.IsDBNull(_rDortalorPhieu("maloaiphieuchi"), Integer.MinValue) = IntVal(LrHelperCore.MaLoaiPhieuChis.ChiTraLaiTienBN)
                TienPhieu = If(_rDortalorPhieu Is Nothing OrElse ModGiapSys.IsDBNull(_rDortalorPhieu("sotien")), 0, _rDortalorPhieu("sotien"))

                If _rDortalorPhieu IsNot Nothing AndAlso Not ModGiapSys.IsDBNull(_rDortalorPhieu("tienbndua")) Then
                    Dim tienbn As Decimal = _rDortalorPhieu("tienbndua")
                    If iDinhDangTienThu >= 0 Then
                        txtTienBnDua.Text = ModHieuSys.FormatNumber(tienbn, iDinhDangTienThu, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    Else
                        txtTienBnDua.Text = ModHieuSys.FormatNumber(ModGiapSys.Round(tienbn, iDinhDangTienThu), 0, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    End If
                Else
                    txtTienBnDua.Text = ""
                End If

                If _rDortalorPhieu IsNot Nothing AndAlso Not ModGiapSys.IsDBNull(_rDortalorPhieu("tientrabn")) Then
                    Dim tientralai As Decimal = _rDortalorPhieu("tientrabn")
                    If iDinhDangTienThu >= 0 Then
                        txtTienTraLai.Text = ModHieuSys.FormatNumber(tientralai, iDinhDangTienThu, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    Else
                        txtTienTraLai.Text = ModHieuSys.FormatNumber(ModGiapSys.Round(tientralai, iDinhDangTienThu), 0, 0, iAnSo0VoNghiaTienTrenCacCs = 0)
                    End If
                Else
                    txtTienTraLai.Text = ""
                End If
                ' A voucher flagged matphieu gets the active colour on the button and a tooltip
                ' offering to remove the flag. Otherwise the colour is Color.Empty and the tooltip
                ' offers to set it.
                btnMatPhieu.BackColor = If(_rDortalorPhieu IsNot Nothing AndAlso ModGiapSys.IsDBNull(_rDortalorPhieu("matphieu"), False), _ColorActived, Color.Empty)

                ToolTip.SetToolTip(btnMatPhieu, If(_rDortalorPhieu IsNot Nothing AndAlso ModGiapSys.IsDBNull(_rDortalorPhieu("matphieu"), False), "Phiếu thu đã được đánh dấu bệnh nhân làm mất" & vbNewLine & "Bấm vào đây để bỏ đánh dấu mất phiếu.", "Bấm vào đây để đánh dấu bệnh nhân đã làm mất phiếu."))
            End If

            'Hiển thị trạng thái xuất HDDT
            HienThiTrangThaiXuatHDDT()

            'Hiển thị trạng thái ký số
            HienThiTrangThaiKySo()

            'Hiển thị trạng thái không tiền mat
            HienThiTrangTtKhongTienMat()

            'Hiển thị voucher
            HienThiDuLieuVoucher()

            'Hiển thị giftcard
            HienThiDuLieuGiftCard()

            '------------------------------------------------------------------------
            'Lấy dữ liệu phiếu tạm thu đã chọn lúc thu tạm ứng (nếu có)
            '------------------------------------------------------------------------
            If MaLoaiTc = LrHelperCore.MaLoaiTCs.Chi_HoanUng _
                AndAlso (sdChiHoanUngTheoPhieu = 1 OrElse sMaCoSoKCB = "30003") Then
                ' Advance-receipt links are loaded for Chi_HoanUng when sdChiHoanUngTheoPhieu is
                ' 1, or for one particular sMaCoSoKCB value. The filter text is built from the
                ' integer id. When maThuChiNap is Integer.MinValue the filter uses that number,
                ' and an empty result clears the box.
                Dim tbTamThu As DataTable = DB.LayBangTheoTen("thuchitamthu_cl", msg, "mathuchi = " & maThuChiNap, False, True, "", "")
                If Not ModGiapSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp danh sách phiếu tạm thu kèm theo: " & msg
                    GoTo lh_exit
                End If
                If tbTamThu.Rows.Count > 0 Then

                    ' Loads the patient's Chi_Trang vouchers and keeps those whose mathuchi
                    ' appears in the linked thuchitamthu ids. The HashSet makes each membership
                    ' test constant-time, and duplicate links collapse into one.
                    Dim dsTamThu As DataTable = DB.StoredToDatatable("spgetdsphieuthuchibn", msg, "makcb", SqlDbType.NVarChar, maKCBNap, "maloaitc", SqlDbType.Int, CInt(LrHelperCore.MaLoaiTCs.Chi_Trang))
                    If Not ModGiapSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi nạp danh sách phiếu tạm thu: " & msg
                        GoTo lh_exit
                    End If

                    Dim lstId As Integer() = tbTamThu.AsEnumerable().Select(Function(it) CInt(it("thuchitamthu"))).ToArray()
                    Dim hsId As New HashSet(Of Integer)(lstId)
                    'Lọc dsTamThu theo danh sách mã đã chọn
                    Dim sddsTamThu As DataRow() = dsTamThu.AsEnumerable().Where(Function(it) hsId.Contains(CInt(it("mathuchi")))).ToArray()
                    'Xuất vào textbox
                    Dim txtMaPhieuTamThu As String = StrJoin(sddsTamThu.Select(Function(it) CStr(it("sophieu"))).ToArray(), ", ", "", "")
                    ' The box shows the voucher numbers joined by ", ", for example two linked
                    ' vouchers give "number1, number2". The same text is reused as the tooltip.
                    txtPhieuTamThu.Text = txtMaPhieuTamThu
                    _dsMaThuChiTamThu = sddsTamThu.Select(Function(It) CInt(It.Item("mathuchi"))).ToArray()
                Else
                    txtPhieuTamThu.Text = ""
                End If
                ToolTip.SetToolTip(txtPhieuTamThu, txtPhieuTamThu.Text)
            End If

            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong cuống phiếu - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If

        '----------------------------------------------------------------------------------------------------
        'Lấy thông tin nguồn tiền
        '----------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.NguonTien, data) AndAlso _frmNguonTien IsNot Nothing Then
            ' The funding-source form gets its keys before ReLoad, including maThuChiNap after any
            ' change made by the list or header sections. It is read-only in view mode, when there
            ' is no header, or when the header has a cancellation date.
            _frmNguonTien.MaLoaiTC = MaLoaiTc
            _frmNguonTien.MaThuChi = maThuChiNap
            _frmNguonTien.SoPhieu = SoPhieu
            _frmNguonTien.MaKCB = maKCBNap
            _frmNguonTien.SauThanhToan = chkSauThanhToan.Checked
            _frmNguonTien.ReadOnly = (IsViewMode OrElse _rDortalorPhieu Is Nothing) OrElse Not ModGiapSys.IsDBNull(_rDortalorPhieu("ngayhuy"))
            _frmNguonTien.ReLoad()
        End If

        '----------------------------------------------------------------------------------------------------
        'Lấy chi tiết phiếu
        '----------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.ChiTietPhieu, data) Then
            _tTc1Time = DateTime.Now
            ' Details are cleared when there is no patient, when updating with no voucher id, or
            ' when there is no header row.
            If maKCBNap.IsNullOrEmpty OrElse (AccessFlag = AccessFlags.Update AndAlso maThuChiNap = Integer.MinValue) OrElse _rDortalorPhieu Is Nothing Then
                _tbChiTiet = Nothing
            Else
                ' For Chi_HoanUng, details load only when iCpChiTienTheoChiPhi is 1 and
                ' chkChiTraLai is ticked; that box was set from the header above. Editing loads
                ' unpaid costs. View mode loads the saved lines of the voucher.
                If MaLoaiTc = LrHelperCore.MaLoaiTCs.Chi_HoanUng Then
                    Dim tpChPhi As DataTable = Nothing
                    'Nếu là thanh toán xin lại thì chỉ nạp chi phí chưa chi -> người dùng chọn
                    If iCpChiTienTheoChiPhi = 1 AndAlso chkChiTraLai.Checked Then
                        If Not IsViewMode Then
                            tpChPhi = DB.StoredToDatatable(ProcNames.spgetchiphichuachi, msg _
                                                               , "makcb", SqlDbType.NVarChar, maKCBNap _
                                                               , "mathuchi", SqlDbType.Int, If(AccessFlag = AccessFlags.Insert, DBNull.Value, maThuChiNap) _
                                                               , "sautt", SqlDbType.Bit, If(AccessFlag = AccessFlags.Insert, StInfo.DaThanhToan, SauThanhToan) _
                                                               , "laytatcachiphi", SqlDbType.Bit, chkHienTatCaCp.Checked _
                                                               )
                            If Not ModGiapSys.IsNullOrEmpty(msg) Then
                                msg = "Lỗi khi nạp danh sách chi phí chưa chi: " & msg
                                GoTo lh_exit
                            End If
                        Else
                            'Ở chế độ xem thì nạp chi tiết của phiếu đã lưu.
                            tpChPhi = DB.StoredToDatatable(ProcNames.spgetchitietthuchi, msg _
                                                                        , "mathuchi", SqlDbType.NVarChar, If(maThuChiNap = Integer.MinValue, DBNull.Value, maThuChiNap) _
                                                                        , "deleted", SqlDbType.Bit, False _
                                                                        )
                            If Not ModGiapSys.IsNullOrEmpty(msg) OrElse tpChPhi Is Nothing Then
                                msg = "Lỗi khi nạp chi tiết chi: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                                GoTo lh_exit
                            End If
                        End If

                    Else
                        tpChPhi = Nothing
                    End If
                    _tbChiTiet = tpChPhi
                ElseIf MaLoaiTc = LrHelperCore.MaLoaiTCs.Thu_ Then
                    'Lấy chi tiết phiếu thu
                    Dim tpChPhi As DataTable = Nothing
                    If Not IsViewMode Then
                        '-----------------------------------------------------------------------------------------------------------------
                        'Lấy chi phí chưa thu theo các loại chi phí đã chọn
                        Dim arrLoaiChiPhi As Integer() = DirectCast(mtsLoaiChiPhi.SelectedValue, Object()).Cast(Of Integer).Where(Function(en) en <> 999).ToArray()
                        Dim arrLoaiKhac As Integer() = DirectCast(mtsLoaiChiPhi.SelectedValue, Object()).Cast(Of Integer).Where(Function(en) en = 999).ToArray()
                        Dim loaiChiPhiStr As String = String.Join(", ", arrLoaiChiPhi.Select(Function(loaiCp) CStr(loaiCp)))
                        ' loaichiphi is sent as DBNull, meaning no type filter, when no type or
                        ' exactly four types are selected, or when bCpNapCpThuTheoTlTach is on and
                        ' 999 is selected. Only in the last case is the filtering done below in
                        ' code instead.
                        Dim ds As DataSet = DB.StoredToDataset(ProcNames.spgetchiphichuathu, msg _
                                                                   , "makcb", SqlDbType.NVarChar, maKCBNap _
                                                                   , "mathuchi", SqlDbType.Int, If(AccessFlag = AccessFlags.Insert, DBNull.Value, maThuChiNap) _
                                                                   , "sautt", SqlDbType.Bit, If(AccessFlag = AccessFlags.Insert, StInfo.DaThanhToan, SauThanhToan) _
                                                                   , "napptthue", SqlDbType.Bit, iTdTachPhieuThuTienBN = 1 _
                                                                   , "loaichiphi", SqlDbType.NVarChar, If(arrLoaiChiPhi.Count = 0 OrElse arrLoaiChiPhi.Count = 4, DBNull.Value, If(bCpNapCpThuTheoTlTach AndAlso arrLoaiKhac.Count > 0, DBNull.Value, CObj(loaiChiPhiStr))) _
                                                                   )
                        If Not ModGiapSys.IsNullOrEmpty(msg) OrElse ds Is Nothing Then
                            msg = "Lỗi khi nạp chi tiết thu: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                            GoTo lh_exit
                        End If
                        tpChPhi = ds.Tables(0)
                        ' Table 1 of the result is stored as _tbDieuChinhCt. The ChiPhiChuaThu
                        ' section later overwrites the same field when it also runs.
                        _tbDieuChinhCt = ds.Tables(1)
                        If tpChPhi IsNot Nothing Then
                            ' The split-marking columns are added before DanhDauTuDongTach reads
                            ' the rows. They are added again after filtering, because Clone and
                            ' CopyToDataTable produce a new table.
                            TaoCotDanhDauTach(tpChPhi)
                            If bCpNapCpThuTheoTlTach AndAlso arrLoaiKhac.Count > 0 Then
                                Dim isChonThuThue As Boolean = False
                                ' dicTuDongTach and isChonThuThue are passed to DanhDauTuDongTach,
                                ' and the code below reads both afterwards. Each key is a group of
                                ' cost rows, and each value is a row holding the earlier dachon
                                ' flags.
                                Dim dicTuDongTach As New Dictionary(Of List(Of DataRow), DataRow)
                                DanhDauTuDongTach(tpChPhi, False, chkGomDcTong.Checked, dicTuDongTach, isChonThuThue)
                                '' Đánh dấu những chi phí đã chọn trên tiêu chí hiển thị trước đó để tự đánh dấu chọn lại cho đúng với những dòng tách số tiền
                                Dim drCpDachon As List(Of DataRow) = New List(Of DataRow)
                                ' A whole group is kept when its value row has a non-null
                                ' dachonbn, dachonch or dachondc flag and the group's first row
                                ' has a non-zero amount in the matching tienbn, tiench or tiendc
                                ' column. The earlier selection is reapplied in this way to the
                                ' split rows.
                                dicTuDongTach.Where(Function(it) it.Value IsNot Nothing _
                                    AndAlso (Not ModGiapSys.IsDBNull(it.Value("dachonbn")) AndAlso ModGiapSys.IsDBNull(it.Key(0)("tienbn"), 0) <> 0 _
                                        OrElse (Not ModGiapSys.IsDBNull(it.Value("dachonch")) AndAlso ModGiapSys.IsDBNull(it.Key(0)("tiench"), 0) <> 0) _
                                        OrElse (Not ModGiapSys.IsDBNull(it.Value("dachondc")) AndAlso ModGiapSys.IsDBNull(it.Key(0)("tiendc"), 0) <> 0))).SelectMany(Function(it) it.Key).ToList.ForEach(Sub(drCp)
                                                                                                                                                                                                  drCpDachon.Add(drCp)
                                                                                                                                                                                              End Sub)
                                ' With 999 selected, every remaining row that has a non-zero
                                ' amount in a column whose dachon flag is null is also kept.
                                If arrLoaiKhac.Contains(999) Then
                                    For Each dr As DataRow In tpChPhi.Rows
                                        If Not drCpDachon.Contains(dr) AndAlso (ModGiapSys.IsDBNull(dr("tienbn"), 0) <> 0 AndAlso ModGiapSys.IsDBNull(dr("dachonbn")) _
                                            OrElse ModGiapSys.IsDBNull(dr("tiench"), 0) <> 0 AndAlso ModGiapSys.IsDBNull(dr("dachonch")) _
                                            OrElse ModGiapSys.IsDBNull(dr("tiendc"), 0) <> 0 AndAlso ModGiapSys.IsDBNull(dr("dachondc"))) Then drCpDachon.Add(dr)
                                    Next
                                End If
                                ' Remaining rows are kept by type. For ladichvu 0, maloaik 2 needs
                                ' Thuoc and maloaik 3 needs TamUng. For ladichvu 1, maloaik 2
                                ' needs DichVu and maloaik 3 needs NoiTru. For example, a row with
                                ' ladichvu 1 and maloaik 3 is kept only when NoiTru is selected.
                                If arrLoaiChiPhi.Count > 0 Then
                                    Dim isNoiTru As Boolean = arrLoaiChiPhi.Contains(IntVal(LrHelperCore.LoaiChiPhiThus.NoiTru))
                                    Dim isDichVu As Boolean = arrLoaiChiPhi.Contains(IntVal(LrHelperCore.LoaiChiPhiThus.DichVu))
                                    Dim isTamUng As Boolean = arrLoaiChiPhi.Contains(IntVal(LrHelperCore.LoaiChiPhiThus.TamUng))
                                    Dim isThuoc As Boolean = arrLoaiChiPhi.Contains(IntVal(LrHelperCore.LoaiChiPhiThus.Thuoc))
                                    For Each dr As DataRow In tpChPhi.Rows
                                        If Not drCpDachon.Contains(dr) AndAlso (ModGiapSys.IsDBNull(dr("tienbn"), 0) <> 0 AndAlso ModGiapSys.IsDBNull(dr("dachonbn")) _
                                            OrElse ModGiapSys.IsDBNull(dr("tiench"), 0) <> 0 AndAlso ModGiapSys.IsDBNull(dr("dachonch")) _
                                            OrElse ModGiapSys.IsDBNull(dr("tiendc"), 0) <> 0 AndAlso ModGiapSys.IsDBNull(dr("dachondc"))) Then
                                            If (dr("ladichvu") = 0 AndAlso ((dr("maloaik") = 2 AndAlso isThuoc) OrElse ((dr("maloaik") = 3) AndAlso isTamUng))) OrElse (dr("ladichvu") = 1 AndAlso ((dr("maloaik") = 2 AndAlso isDichVu) OrElse (dr("maloaik") = 3) AndAlso isNoiTru)) Then
                                                drCpDachon.Add(dr)
                                            End If

                                        End If
                                    Next
                                End If
                                ' CopyToDataTable throws on an empty sequence, so an empty
                                ' selection becomes an empty Clone of the table, which still has
                                ' the columns.
                                tpChPhi = If(drCpDachon.Count = 0, tpChPhi.Clone, drCpDachon.CopyToDataTable())
                                ' When nothing at all is selected and no tax line was chosen, the
                                ' total-adjustment box is unticked so that no adjustment is
                                ' collected.
                                If arrLoaiChiPhi.Count = 0 AndAlso Not arrLoaiKhac.Contains(999) AndAlso Not isChonThuThue Then
                                    If chkGomDcTong.Checked Then chkGomDcTong.Checked = False
                                End If
                            End If

                            TaoCotDanhDauTach(tpChPhi)
                        End If
                    Else
                        ' View mode loads the saved lines. The deleted flag comes from the list
                        ' row's dahuy column, using the same rule as the header load.
                        Dim drCancel As Boolean = False
                        If theoDoiHuy AndAlso SrcDsPhieu IsNot Nothing Then
                            Dim dr As DataRow = SrcDsPhieu.AsEnumerable().Where(Function(it) it("mathuchi") = maThuChiNap).FirstOrDefault()
                            If dr IsNot Nothing Then drCancel = ModGiapSys.IsDBNull(dr("dahuy"), False)

                        End If
                        tpChPhi = DB.StoredToDatatable(ProcNames.spgetchitietthuchi, msg _
                                                       , "mathuchi", SqlDbType.NVarChar, If(maThuChiNap = Integer.MinValue, DBNull.Value, maThuChiNap) _
                                                       , "deleted", SqlDbType.Bit, drCancel _
                                                       )
                        If Not ModGiapSys.IsNullOrEmpty(msg) OrElse tpChPhi Is Nothing Then
                            msg = "Lỗi khi nạp chi tiết thu: " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                            GoTo lh_exit
                        End If
                    End If
                    _tbChiTiet = tpChPhi
                ElseIf AccessFlag <> AccessFlags.Insert AndAlso MaLoaiTc = LrHelperCore.MaLoaiTCs.Chi_Trang AndAlso SoPhieu Like "T*" Then
                    _tbChiTiet = DB.StoredToDatatable(ProcNames.spgetchitietthuchi, msg _
                                                                , "mathuchi", SqlDbType.Int, maThuChiNap _
                                                                , "dlanthuchi", SqlDbType.Bit, True _
                                                                )
                    If Not ModGiapSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi nạp chi tiết phiếu đã bị ẩn: " & msg
                        GoTo lh_exit
                    End If
                Else
                    'Lấy chi tiết phiếu chi
                    _tbChiTiet = Nothing
                End If
            End If

            ' The detail grid is bound only when hienThi is set. A new Thu_ voucher with an empty
            ' detail table stops here unless cpLapPhieuThuKhongChiTiet allows it. A value of 0
            ' stops, 2 continues only after the patient has paid, and any other value continues.
            ' The stop message starts with a fixed prefix.
            If hienThi Then
                SrcChiTiet = _tbChiTiet
                If MaLoaiTc = LrHelperCore.MaLoaiTCs.Thu_ _
                    AndAlso AccessFlag = AccessFlags.Insert _
                    AndAlso _tbChiTiet IsNot Nothing AndAlso _tbChiTiet.Rows.Count = 0 _
                    AndAlso Not (cpLapPhieuThuKhongChiTiet <> 0 _
                        AndAlso (cpLapPhieuThuKhongChiTiet <> 2 OrElse StInfo.DaThanhToan)) Then
                    txtTienBangSo.Text = ""
                    msg = "$$$$" & "Bệnh nhân không còn chi phí để thu."
                    GoTo lh_exit
                End If
            End If

            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong chi tiết phiếu - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If


        If IsSetBitOf(Datas.DuLieuTienBN, data) Then
            _tTc1Time = DateTime.Now
            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong chi phí của bệnh nhân - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If

        '------------------------------------------------------------------------------------------------------------
        'Nạp trạng thái phiếu
        '------------------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.TrangThaiPhieu, data) AndAlso (data And Datas.DortalorPhieu) = 0 AndAlso Not _rDortalorPhieu Is Nothing Then
            _tTc1Time = DateTime.Now
            Dim dakhoaso As Boolean = False
            Dim dakhoaca As Boolean = False
            Dim tbHuyDuyet As DataTable = Nothing
            ' The lock and cancel-approval checks need a real voucher. For a blank header all lock
            ' flags are written as False.
            If Not Integer.MinValue = maThuChiNap Then
                'Kiểm tra khóa sổ
                dakhoaso = DB.StoredExecuteScalar(ProcNames.spchkkhoaso, msg _
                                                           , "ngay", SqlDbType.DateTime, _rDortalorPhieu("ngay") _
                                                           , "noitru", SqlDbType.Bit, ModGiapSys.IsDBNull(_rDortalorPhieu("madangtc"), Integer.MinValue) = 1 _
                                                           , "maloaikhoaso", SqlDbType.Int, IntVal(KhoaSo.MaLoaiKhoaSos.DortalorPhieu) _
                                                           )
                If Not ModGiapSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp trạng thái khóa sổ: " & msg
                    GoTo lh_exit
                End If
                ' The same check runs twice: once with the DortalorPhieu lock type and once with
                ' KhoaCa. noitru is true only when madangtc is 1, and a null madangtc counts as
                ' not 1.
                dakhoaca = DB.StoredExecuteScalar(ProcNames.spchkkhoaso, msg _
                                                            , "ngay", SqlDbType.DateTime, _rDortalorPhieu("ngay") _
                                                            , "noitru", SqlDbType.Bit, ModGiapSys.IsDBNull(_rDortalorPhieu("madangtc"), Integer.MinValue) = 1 _
                                                            , "maloaikhoaso", SqlDbType.Int, IntVal(KhoaSo.MaLoaiKhoaSos.KhoaCa) _
                                                            )
                If Not ModGiapSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp trạng thái khóa ca: " & msg
                    GoTo lh_exit
                End If

                If sdChucNangDuyetHuyThuChi = 2 OrElse (sdChucNangDuyetHuyThuChi = 1 AndAlso MaLoaiTc = LrHelperCore.MaLoaiTCs.Thu_) Then
                    tbHuyDuyet = DB.StoredToDatatable(ProcNames.spchkthuchiduyethuy, msg _
                                                          , "mathuchi", SqlDbType.Int, maThuChiNap _
                                                          , "rettab", SqlDbType.Bit, True _
                                                          )
                    If Not ModGiapSys.IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi kiểm tra duyệt hủy: " & msg
                        GoTo lh_exit
                    End If
                End If
            End If
            ' dakhoa combines both checks, so it is true if either lock applies. For example,
            ' dakhoaso False and dakhoaca True gives dakhoa True.
            _rDortalorPhieu("dakhoaso") = dakhoaso
            _rDortalorPhieu("dakhoaca") = dakhoaca
            _rDortalorPhieu("dakhoa") = (dakhoaso OrElse dakhoaca)
            ' The approval columns are copied only when the check ran and returned a row.
            ' Otherwise the header keeps its existing approval values.
            If (sdChucNangDuyetHuyThuChi = 2 OrElse (sdChucNangDuyetHuyThuChi = 1 AndAlso MaLoaiTc = LrHelperCore.MaLoaiTCs.Thu_)) AndAlso tbHuyDuyet IsNot Nothing AndAlso tbHuyDuyet.Rows.Count > 0 Then
                Dim r As DataRow = tbHuyDuyet.Rows(0)
                _rDortalorPhieu("daguiduyethuy") = r("daguiduyethuy")
                _rDortalorPhieu("manvguiduyethuy") = r("manvguiduyethuy")
                _rDortalorPhieu("ngayguiduyethuy") = r("ngayguiduyethuy")
                _rDortalorPhieu("aiguiduyethuy") = r("aiguiduyethuy")
                _rDortalorPhieu("daduyethuy") = r("daduyethuy")
                _rDortalorPhieu("manvduyethuy") = r("manvduyethuy")
                _rDortalorPhieu("ngayduyethuy") = r("ngayduyethuy")
                _rDortalorPhieu("aiduyethuy") = r("aiduyethuy")
            End If

            '----------------------------------------------------------
            'Nạp lại thông tin hủy
            '----------------------------------------------------------
            If Not AccessFlag = AccessFlags.Insert Then
                ' The header is fetched again and its cancellation, tax, voucher, signing and
                ' non-cash columns are copied into the existing _rDortalorPhieu. The row is
                ' updated in place instead of replaced, so the bound controls keep the same row.
                Dim isDeleted As Boolean = False
                If theoDoiHuy AndAlso SrcDsPhieu IsNot Nothing Then
                    Dim dr As DataRow = SrcDsPhieu.AsEnumerable().Where(Function(it) it("mathuchi") = maThuChiNap).FirstOrDefault()
                    If dr IsNot Nothing Then isDeleted = ModGiapSys.IsDBNull(dr("dahuy"), False)

                End If
                Dim thuChiHuyDs As DataSet = Nothing
                Dim thuChiHuyTb As DataTable = Nothing
                thuChiHuyDs = DB.StoredToDataset(ProcNames.spgetcuongphieuthuchi, msg _
                                        , "mathuchi", SqlDbType.Int, maThuChiNap _
                                        , "deleted", SqlDbType.Bit, isDeleted _
                                        )
                If Not ModGiapSys.IsNullOrEmpty(msg) OrElse thuChiHuyDs Is Nothing Then
                    msg = "Lỗi khi nạp lại cuống phiếu " & DisplayedText(MaLoaiTc) & ": " & ModGiapSys.IsNullOrEmpty(msg, "Dữ liệu Nothing")
                    GoTo lh_exit
                Else
                    thuChiHuyTb = thuChiHuyDs.Tables(0)
                    ' When no row comes back, these columns are reset to null and daxoa to False.
                    ' daky, tienmat and dattkhongtienmat may be missing from the table, so they
                    ' are touched only if present.
                    If thuChiHuyTb Is Nothing OrElse thuChiHuyTb.Rows.Count = 0 Then
                        _rDortalorPhieu("ngayhuy") = DBNull.Value
                        _rDortalorPhieu("manvhuy") = DBNull.Value
                        _rDortalorPhieu("daxoa") = False
                        _rDortalorPhieu("guilenthue") = DBNull.Value
                        _rDortalorPhieu("sohdthue") = DBNull.Value
                        _rDortalorPhieu("ngayhdthue") = DBNull.Value
                        _rDortalorPhieu("manvthue") = DBNull.Value
                        _rDortalorPhieu("makhoaca") = DBNull.Value
                        _rDortalorPhieu("idvoucher") = DBNull.Value
                        _rDortalorPhieu("mavoucher") = DBNull.Value
                        If _rDortalorPhieu.Table.Columns.Contains("daky") Then
                            _rDortalorPhieu("daky") = DBNull.Value
                        End If
                        If _rDortalorPhieu.Table.Columns.Contains("tienmat") Then
                            _rDortalorPhieu("tienmat") = DBNull.Value
                        End If
                        ' The colon puts both statements under the If, so keyttkhongtienmat is
                        ' written only when dattkhongtienmat exists.
                        If _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat") Then _rDortalorPhieu("dattkhongtienmat") = DBNull.Value : _rDortalorPhieu("keyttkhongtienmat") = DBNull.Value
                        _rDortalorPhieu("urlqr") = DBNull.Value
                    Else
                        Dim dr As DataRow = thuChiHuyTb.Rows(0)
                        _rDortalorPhieu("ngayhuy") = dr("ngayhuy")
                        _rDortalorPhieu("manvhuy") = dr("manvhuy")
                        _rDortalorPhieu("daxoa") = ModGiapSys.IsDBNull(dr("daxoa"), False)
                        _rDortalorPhieu("guilenthue") = dr("guilenthue")
                        _rDortalorPhieu("sohdthue") = dr("sohdthue")
                        _rDortalorPhieu("ngayhdthue") = dr("ngayhdthue")
                        _rDortalorPhieu("manvthue") = dr("manvthue")
                        _rDortalorPhieu("makhoaca") = dr("makhoaca")
                        _rDortalorPhieu("idvoucher") = dr("idvoucher")
                        _rDortalorPhieu("mavoucher") = dr("mavoucher")
                        If _rDortalorPhieu.Table.Columns.Contains("daky") Then
                            _rDortalorPhieu("daky") = dr("daky")
                        End If
                        If _rDortalorPhieu.Table.Columns.Contains("tienmat") Then
                            _rDortalorPhieu("tienmat") = dr("tienmat")
                        End If
                        ' Same pairing as in the empty case: keyttkhongtienmat is copied only
                        ' together with dattkhongtienmat.
                        If _rDortalorPhieu.Table.Columns.Contains("dattkhongtienmat") Then _rDortalorPhieu("dattkhongtienmat") = dr("dattkhongtienmat") : _rDortalorPhieu("keyttkhongtienmat") = dr("keyttkhongtienmat")
                        _rDortalorPhieu("urlqr") = dr("urlqr")
                    End If
                    'Hiển thị trạng thái xuất HDDT
                    HienThiTrangThaiXuatHDDT()

                    'Hiển thị trạng thái ký số
                    HienThiTrangThaiKySo()

                    'Hiển thị trạng thái không tiền mat
                    HienThiTrangTtKhongTienMat()
                End If

            End If
            _tTc2Time = DateTime.Now
            WriteLineConsole(_tTc2Time.ToString & ": Nạp xong trạng thái khóa sổ của phiếu - Time: " & (_tTc2Time - _tTc1Time).TotalMilliseconds & "ms", True)
        End If


        '------------------------------------------------------------------------------------------------------------
        'Lấy chi phí chưa thu của bệnh nhân
        '------------------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.ChiPhiChuaThu, data) Then
            ' This procedure is also called by the Thu_ detail load, but here it runs without a
            ' voucher id. sautt is true only when there is a patient code and StInfo reports the
            ' patient as paid.
            Dim ds As DataSet = DB.StoredToDataset(ProcNames.spgetchiphichuathu, msg _
                                                    , "makcb", SqlDbType.NVarChar, maKCBNap _
                                                    , "mathuchi", SqlDbType.Int, DBNull.Value _
                                                    , "sautt", SqlDbType.Bit, If(Not ModGiapSys.IsNullOrEmpty(maKCBNap) AndAlso StInfo.DaThanhToan, True, False) _
                                                    )

            If Not ModGiapSys.IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách chi phí chưa thu: " & msg
                GoTo lh_exit
            End If
            ' Table 0 feeds the unpaid-cost source SrcCpChuaThu, and table 1 replaces
            ' _tbDieuChinhCt.
            Dim tbCpChuaThu As DataTable = ds.Tables(0)
            _tbDieuChinhCt = ds.Tables(1)
            SrcCpChuaThu = tbCpChuaThu
        End If
        '------------------------------------------------------------------------------------------------------------
        'Nạp gói chi phí để thu
        '------------------------------------------------------------------------------------------------------------
        If IsSetBitOf(Datas.GoiChiPhiDeThu, data) AndAlso _frmChonGoiDeThu IsNot Nothing Then
            ' The package picker is reloaded only when it has been created; otherwise this bit is
            ' ignored.
            _frmChonGoiDeThu.NapBenhNhan(maKCBNap)
        End If
        ' The keys are stored only on a run that reaches this point. Every GoTo lh_exit skips
        ' these lines, so after a failure _MaKCB and _MaThuChi keep their previous values.
        _MaKCB = maKCBNap
        _MaThuChi = maThuChiNap
        sMakcbLink = _MaKCB
        ' Both print buttons are keyed by the current SoPhieu. Their press counter is keyed by the
        ' MaThuChi property, which is read after _MaThuChi has been set.
        btnInPhieu.KeyData = SoPhieu
        btnInHoaDon.KeyData = SoPhieu
        btnInPhieu.KeySoLanBamIn = MaThuChi
        btnInHoaDon.KeySoLanBamIn = MaThuChi

        ' The waiver total is recalculated once more after the header or details change, in
        ' addition to the call made in the patient-money section.
        If IsSetBitOf(Datas.DortalorPhieu, data) OrElse IsSetBitOf(Datas.ChiTietPhieu, data) Then
            CongTienMienGiam()
        End If

        'Cập nhật thông tin cho nguồn tiền
        If IsSetBitOf(Datas.NguonTien, data) AndAlso _frmNguonTien IsNot Nothing Then
            ' After ReLoad, the funding-source form gets the form-level MaKCB, SoPhieu,
            ' SauThanhToan and KeyLuuVet, all read after _MaKCB was stored above.
            _frmNguonTien.MaKCB = MaKCB
            _frmNguonTien.SoPhieu = SoPhieu
            _frmNguonTien.SauThanhToan = SauThanhToan
            _frmNguonTien.KeyLuuVet = KeyLuuVet
        End If
' Every path ends here, restoring the cursor and logging the total time since _tScTime. On failure
' the logged pelrimex are those in effect when it failed.
lh_exit:
        ' The default cursor is restored only if this call set the wait cursor itself.
        If Not isWaitCursor Then ModGiapSys.SetCursor(Cursors.Default)

        _tTc2Time = DateTime.Now
        ' The closing log shows maKCBNap and maThuChiNap as they are at exit. Both may differ from
        ' the arguments, because they can be changed during the load.
        WriteLineConsole(_tTc2Time.ToString & ": Kết thúc nạp dữ liệu DoGetData [MaKCB = " & maKCBNap & " - MaThuChi = " & maThuChiNap & "] - Time: " & (_tTc2Time - _tScTime).TotalMilliseconds & "ms", True)
    End Sub


#End Region


End Class
