' Lays out the order area of the treatment-sheet form and loads its data. It arranges the button
' rows from a digit string and switches header fields and the order grid between browsing and
' editing. It also places the small icons over the item-name column header, sets the staff lookup
' filters, and fills the surgery, slip and detail sources through stored procedures. LayYLenh
' binds the slip list into cboSoPhieu and then calls its change handler. LayChiTiet fills
' oDtChiTiet_, which LayNguonKhoan, the grid grouper, the total box and HienDieuKhien then read.
' The shared flag bDangNap_ is raised around each data binding, and HienDieuKhien and LayQuariMex
' return at once while it is set; bDangTim_ makes both loaders return before doing anything.
Imports LrHelperCore

Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The settings string must be exactly nine characters, each one of 0 to 4, or the method
    ''' leaves every button as it is. For example, "12221111" (eight characters) and "122211115" (a
    ''' 5 is left after the replace) both exit at once. The characters are read from last to first,
    ''' so character 8 goes to btnThoat and character 0 goes to btnThem. The same X and Y variables
    ''' are handed to every call in a row. X is set to 5 again before each of the two later rows,
    ''' and Y is taken from that row's first button.
    ''' </summary>
    Private Sub NutBam(Optional ByVal sThietLap As String = "122211113")
        If sThietLap.Length <> 9 OrElse System.Text.RegularExpressions.Regex.Replace(sThietLap, "(0|1|2|3|4)", "") <> "" Then Exit Sub

        Dim X As Integer = 0
        Dim Y As Integer = btnThoat.Location.Y
        Const cachdu = 3

        ModHieuCom.DinhViNutBam(sThietLap.Chars(8), btnThoat, X, Y, cachdu, True)
        ModHieuCom.DinhViNutBam(sThietLap.Chars(7), btnInPhoiTT, X, Y, cachdu, True)
        ModHieuCom.DinhViNutBam(sThietLap.Chars(6), btnInChiPhi, X, Y, cachdu, True)
        ModHieuCom.DinhViNutBam(sThietLap.Chars(5), btnInTDT, X, Y, cachdu, True)
        ModHieuCom.DinhViNutBam(sThietLap.Chars(4), btnInTDDT, X, Y, cachdu, True)
        ModHieuCom.DinhViNutBam(sThietLap.Chars(3), btnXoa, X, Y, cachdu, True)
        ModHieuCom.DinhViNutBam(sThietLap.Chars(2), btnLuu, X, Y, cachdu, True)
        ModHieuCom.DinhViNutBam(sThietLap.Chars(1), btnSua, X, Y, cachdu, True)
        ModHieuCom.DinhViNutBam(sThietLap.Chars(0), btnThem, X, Y, cachdu, True)

        X = 5
        Y = btnXuTri.Location.Y
        ModHieuCom.DinhViNutBam("1", btnXuTri, X, Y, cachdu, False)
        ModHieuCom.DinhViNutBam("1", btnNghiepVu, X, Y, cachdu, False)

        ' In drug-ordering mode, only the prescription-print button gets "1", and the service-tree
        ' and order-print buttons get "0". In service mode the flags swap.
        ModHieuCom.DinhViNutBam(If(chkKeThuoc.Checked, "1", "0"), btnNVInDonThuoc, X, Y, cachdu, False)
        ModHieuCom.DinhViNutBam(If(chkKeThuoc.Checked, "0", "1"), btnNVCayDichVu1, X, Y, cachdu, False)
        ModHieuCom.DinhViNutBam(If(chkKeThuoc.Checked, "0", "1"), btnNVInChiDinh, X, Y, cachdu, False)

        X = 5
        Y = btnThietLap.Location.Y
        ModHieuCom.DinhViNutBam("1", btnThietLap, X, Y, cachdu, False)
        ModHieuCom.DinhViNutBam("1", btnTraCuu, X, Y, cachdu, False)
        ModHieuCom.DinhViNutBam("1", btnSaoChep, X, Y, cachdu, False)
        ' The ward-stock button works only when the issuing store type is something other than the
        ' treating ward.
        btnNVTuTruc.Enabled = (iLoaiKhoXuat_ <> LoaiKhoXuat.KhoaDieuTri)

    End Sub

    ''' <summary>
    ''' The header selectors (ucHC, the surgery ward and surgery lists, the slip list and
    ''' chkKhoaChiDinh) get Not bChiDoc. Nearly all other fields and the grid get bChiDoc itself, so
    ''' the two groups always have opposite states. The grid layout is applied again after the
    ''' grid's ReadOnly changes, and HienDieuKhien runs last so the header icons are placed again.
    ''' </summary>
    Private Sub TrangThaiDieuKhien(Optional ByVal bChiDoc As Boolean = True)
        ucHC.ReadOnly = Not bChiDoc


        ' cboTuTruc is locked only when bChiDoc is True and the grouper's source row count differs
        ' from its group count. When the two counts are equal, it stays editable.
        cboTuTruc.ReadOnly = bChiDoc AndAlso Not oGridGrouper.SourceRowCount = oGridGrouper.Groups.Count


        cboKhoaPhauThuat.ReadOnly = Not bChiDoc
        cboPhauThuat.ReadOnly = Not bChiDoc
        cboSoPhieu.ReadOnly = Not bChiDoc
        chkKhoaChiDinh.ReadOnly = Not bChiDoc

        If bChiDoc Then
            ' The integer 1 converts to True here, as it also does for txtMaNV below.
            txtNgay.ReadOnly = 1
        Else
            If bCamSuaNgayMacDinh_ Then
                ' When default dates are protected, the date stays locked unless the permission
                ' check passes for the protection right name joined with this form's name.
                txtNgay.ReadOnly = (Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.Khac, Quyens.QCamSuaNgayMacDinh & Me.Name, ChucNang.Sua, "", False, "", "", True))
            Else
                txtNgay.ReadOnly = False
            End If

        End If

        ' For non-admin users in the "treating doctor is the login" mode, locking of the doctor
        ' field does not depend on bChiDoc. The field is locked unless nurse accounts may pick a
        ' doctor and the field's lookup table has no row whose manv equals the current user ID. If
        ' the current user is in the list, the field stays locked.
        If bBacSyDieuTriLaTenDangNhap_ AndAlso Not IsAdmin() Then
            If Not bTaiKhoanDieuDuongDuocChonBacSy_ Then
                txtMaNV.ReadOnly = 1
            Else
                If txtMaNV.LrDuLieu Is Nothing Then
                    txtMaNV.ReadOnly = 1
                Else
                    ' The lookup table is copied through its DefaultView, so only rows that pass
                    ' that view's filter are searched.
                    Dim r() As DataRow = txtMaNV.LrDuLieu.DefaultView.ToTable().Select("manv = " & iNguoiDungID_)

                    txtMaNV.ReadOnly = (r.Length > 0)
                End If
            End If
        Else
            txtMaNV.ReadOnly = bChiDoc
        End If

        txtMaNVP.ReadOnly = bChiDoc

        txtMaNTV.ReadOnly = bChiDoc
        txtMaDD.ReadOnly = bChiDoc
        chkYLCapCuu.ReadOnly = bChiDoc
        txtYLCapCuu.ReadOnly = bChiDoc
        txtYLKhac.ReadOnly = bChiDoc
        chkNgoaiGio.ReadOnly = bChiDoc
        chkBoSung.ReadOnly = bChiDoc

        chkgoithaisan.ReadOnly = bChiDoc

        chkSauDieuTri.ReadOnly = bChiDoc
        txtSauDieuTriSoNgay.ReadOnly = bChiDoc

        chkKhongInQuariMex.ReadOnly = bChiDoc
        chkKhongInToDieuTri.ReadOnly = bChiDoc

        cboQuariMex.ReadOnly = bChiDoc
        chkIsCon.ReadOnly = bChiDoc
        cboidcon.ReadOnly = bChiDoc

        dgvYLenh.ReadOnly = bChiDoc
        oGridGrouper.AllowUserToAddRows = Not bChiDoc


        ModHieuCom.DinhDangLuoi(dgvYLenh, oDtChiTiet_, If(chkKeThuoc.Checked, sDDThuoc_, sDDDichVu_), 0UI, "dgvc", False, False, False)
        txtNhanhMaHh.ReadOnly = bChiDoc
        txtNhanhTenHh.ReadOnly = bChiDoc
        txtNhanhSang.ReadOnly = bChiDoc
        txtNhanhTrua.ReadOnly = bChiDoc
        txtNhanhChieu.ReadOnly = bChiDoc
        txtNhanhToi.ReadOnly = bChiDoc
        txtNhanhCachDungSang.ReadOnly = bChiDoc
        txtNhanhCachDungTrua.ReadOnly = bChiDoc
        txtNhanhCachDungChieu.ReadOnly = bChiDoc
        txtNhanhCachDungToi.ReadOnly = bChiDoc

        HienDieuKhien()
    End Sub

    Private Sub HienDieuKhien()
        ' Nothing is moved while data is loading. The pnKieuKe step centres the panel in the
        ' header band with a "/" that gives a Double, which is then rounded into an Integer. For
        ' example, a 30-pixel header and a 21-pixel panel give 4.5, which rounds to 4.
        If bDangNap_ Then Exit Sub

        chkKeThuoc.Location = New Point(3, 1)
        chkKeDichVu.Location = New Point(chkKeThuoc.Location.X + chkKeThuoc.Width + 2, 1)
        pnKieuKe.Width = chkKeThuoc.Width + chkKeDichVu.Width + 5
        pnKieuKe.Location = New Point(dgvYLenh.Location.X + dgvYLenh.RowHeadersWidth + 3, dgvYLenh.Location.Y + (dgvYLenh.ColumnHeadersHeight - pnKieuKe.Height) / 2)

        ' The icons are placed only when the item-name column exists. r is that column's header
        ' cell, because row -1 is the header row.
        If dgvYLenh.Columns.Contains("dgvctenhh") Then
            Dim tenhh As DataGridViewColumn = dgvYLenh.Columns("dgvctenhh")
            Dim r As Rectangle = dgvYLenh.GetCellDisplayRectangle(tenhh.Index, -1, False)
            Dim Y As Integer = dgvYLenh.Location.Y + (dgvYLenh.ColumnHeadersHeight - ptbXoaChiTiet.Height) / 2

            ' The right-hand chain starts 2 pixels inside the column's right edge. Each next icon
            ' moves left by its right neighbour's width plus 2 pixels.
            ptbXoaChiTiet.Location = New Point(r.Location.X + tenhh.Width - ptbXoaChiTiet.Width - 2, Y)
            ptbQuariMexSuDung.Location = New Point(ptbXoaChiTiet.Location.X - ptbXoaChiTiet.Width - 2, Y)
            ptbThongTinThuoc.Location = New Point(ptbQuariMexSuDung.Location.X - ptbQuariMexSuDung.Width - 2, Y)
            ptbChonLoHan.Location = New Point(ptbThongTinThuoc.Location.X - ptbThongTinThuoc.Width - 2, Y)
            ptbLieuDung.Location = New Point(ptbChonLoHan.Location.X - ptbChonLoHan.Width - 2, Y)
            ptbThuocTuongTac.Location = New Point(ptbLieuDung.Location.X - ptbLieuDung.Width - 2, Y)

            If ptbThuocTuongTac.Visible Then
                ptbThuocADR.Location = New Point(ptbThuocTuongTac.Location.X - ptbThuocTuongTac.Width - 2, Y)
            Else
                ' A hidden icon hands its own position to the next one, so the chain has no empty
                ' gap. The same pattern is used for the blood-sample, location and cost icons
                ' below.
                ptbThuocADR.Location = ptbThuocTuongTac.Location
            End If


            ' The service chain starts from the same slot as the drug chain, just left of
            ' ptbQuariMexSuDung.
            ptbChuyenDichVu.Location = New Point(ptbQuariMexSuDung.Location.X - ptbQuariMexSuDung.Width - 2, Y)
            ptbChonMauBP.Location = New Point(ptbChuyenDichVu.Location.X - ptbChuyenDichVu.Width - 2, Y)

            If ptbChonMauBP.Visible Then
                ptbChonViTriLayMauBP.Location = New Point(ptbChonMauBP.Location.X - ptbChonMauBP.Width - 2, Y)
            Else
                ptbChonViTriLayMauBP.Location = ptbChonMauBP.Location
            End If


            If ptbChonViTriLayMauBP.Visible Then
                ptbChuyenNoiLam.Location = New Point(ptbChonViTriLayMauBP.Location.X - ptbChonViTriLayMauBP.Width - 2, Y)
            Else
                ptbChuyenNoiLam.Location = ptbChonViTriLayMauBP.Location
            End If

            If ptbChuyenNoiLam.Visible Then
                ptbChiPhi.Location = New Point(ptbChuyenNoiLam.Location.X - ptbChuyenNoiLam.Width - 2, Y)
            Else
                ptbChiPhi.Location = ptbChuyenNoiLam.Location
            End If
            ' From ptbToTrinh onward, each icon always steps left from the one before it, whether
            ' or not that icon is visible.
            ptbToTrinh.Location = New Point(ptbChiPhi.Location.X - ptbChiPhi.Width - 2, Y)
            ptbChuyenMo.Location = New Point(ptbToTrinh.Location.X - ptbToTrinh.Width - 2, Y)
            ptbDieuChinhPhuThu.Location = New Point(ptbChuyenMo.Location.X - ptbChuyenMo.Width - 2, Y)

            ptbHuyChuyenMo.Location = New Point(ptbDieuChinhPhuThu.Location.X - ptbDieuChinhPhuThu.Width - 2, Y)

            ' On the left side, the up/down sort arrows are stacked in the first slot. The
            ' remaining icons go rightward, each 2 pixels after the one before.
            ptbSapXepLen.Location = New Point(r.Location.X + 3, Y)
            ptbSapXepXuong.Location = New Point(ptbSapXepLen.Location.X, ptbSapXepLen.Location.Y + ptbSapXepLen.Height + 2)
            ptbGopGhiChu.Location = New Point(ptbSapXepLen.Location.X + ptbSapXepLen.Width + 2, Y)
            ptbThuocDieuTriVetThuongTaiPhat.Location = New Point(ptbGopGhiChu.Location.X + ptbGopGhiChu.Width + 2, Y)
            ptbChonQuariMex.Location = New Point(ptbThuocDieuTriVetThuongTaiPhat.Location.X + ptbThuocDieuTriVetThuongTaiPhat.Width + 2, Y)
        End If


        ' The change-date icon shows only for the treating-ward store type, outside add and edit
        ' mode, and when the grouper's source row count differs from its group count.
        ptbSuaNgay.Visible = (iLoaiKhoXuat_ = LoaiKhoXuat.KhoaDieuTri) AndAlso Not bThem_ AndAlso Not bSua_ AndAlso Not oGridGrouper.SourceRowCount = oGridGrouper.Groups.Count
    End Sub

    Private Sub DatDieuKienLoc()
        ' The specialty lists are put into the IN clauses as they are, so they must already be
        ' valid comma-separated filter values. The three doctor fields share sCMBacSy_, and the
        ' nurse field uses sCMDieuDuong_.
        txtMaNV.LrKhoaBoSung = sCMBacSy_
        txtMaNV.LrDieuKienLoc = "machuyenmon IN (" & sCMBacSy_ & ")"
        txtMaNVP.LrKhoaBoSung = sCMBacSy_
        txtMaNVP.LrDieuKienLoc = "machuyenmon IN (" & sCMBacSy_ & ")"

        txtMaNTV.LrKhoaBoSung = sCMBacSy_
        txtMaNTV.LrDieuKienLoc = "machuyenmon IN (" & sCMBacSy_ & ")"
        txtMaDD.LrKhoaBoSung = sCMDieuDuong_
        txtMaDD.LrDieuKienLoc = "machuyenmon IN (" & sCMDieuDuong_ & ")"
    End Sub

    ''' <summary>
    ''' Fills the quick-entry budget lookup from the detail rows flagged bold = 1. When there is no
    ''' detail table or no such row, the lookup gets an empty table with the same three columns, so
    ''' its columns stay defined.
    ''' </summary>
    Private Sub LayNguonKhoan()
        Dim oDt As New DataTable
        oDt.Columns.Add("makhoan", GetType(Int32))
        oDt.Columns.Add("tenkhoan", GetType(String))
        oDt.Columns.Add("batbuocghichu", GetType(Boolean))
        If oDtChiTiet_ Is Nothing Then
            txtNhanhMaKhoan.LrDuLieu = oDt
            Exit Sub
        End If
        ' DataTable.Select ignores DefaultView.RowFilter, so the bold = 1 rows are found even
        ' though LayChiTiet hides them from the grid's view.
        Dim dr() As DataRow = oDtChiTiet_.Select("bold = 1")
        If dr.Length = 0 Then
            txtNhanhMaKhoan.LrDuLieu = oDt
            Exit Sub
        End If

        oDt = dr.CopyToDataTable
        ' ToTable with True keeps one row per distinct combination of the three columns.
        oDt = oDt.DefaultView.ToTable(True, "makhoan", "tenkhoan", "batbuocghichu")
        txtNhanhMaKhoan.LrDuLieu = oDt
    End Sub

    Private Sub LayQuariMex(Optional ByVal bHien As Boolean = False)
        If bDangNap_ Then Exit Sub
        ' The panel is created once, added to the form and given its close handler. On that first
        ' call, the caller's bHien is replaced by the panel's own chkShow state.
        If oQuariMexSuDung_ Is Nothing Then
            oQuariMexSuDung_ = New LrHelperCore.uc_QuariMexSuDung()
            Me.Controls.Add(oQuariMexSuDung_)

            bHien = oQuariMexSuDung_.chkShow.Checked
            AddHandler oQuariMexSuDung_.OnClose, AddressOf ucQuariMexSuDung_OnClose
        End If
        oQuariMexSuDung_.Visible = bHien
        Dim i As Integer = 0
        ' The progress filter applies only when iGopYLenhTheoQuariMex_ is above 1. A selection of
        ' -1 is treated as 0.
        If iGopYLenhTheoQuariMex_ > 1 Then i = CInt(ValNothing(cboQuariMex.SelectedValue))

        If i = -1 Then i = 0
        ' The doctor ID comes from txtMaNV.Tag and defaults to 0. The date and the no-print flag
        ' come from the current header.
        oQuariMexSuDung_.NapDuLieu(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, iMaDieuTriDN_, i, txtNgay.Value, CInt(LocBien(txtMaNV.Tag, Kieu.GiaTri, 0, "", False)), chkKhongInQuariMex.Checked)
    End Sub

    Private Sub LayPhauThuat()
        Dim sLoi As String = ""
        oDtPhauThuat_ = duLieuLamViec_.StoredToDatatable("spgetphauthuat", sLoi, "makcb", SqlDbType.NVarChar, LrMaKcb, "makhambenh", SqlDbType.BigInt, ValNull(LrMaKhamBenh), "madieutri", SqlDbType.BigInt, ValNull(LrMaDieuTri))
        ' On a failed load, message 52218 is shown and the method returns before bDangNap_ is
        ' raised. The combo keeps its earlier source.
        If oDtPhauThuat_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52218, sLoi)
            Exit Sub
        End If

        ' bDangNap_ is set during the combo binding so that code which checks it, such as
        ' HienDieuKhien and LayQuariMex, returns early until the list is bound.
        bDangNap_ = True

        oDtPhauThuat_.Columns.Add("tenhienthi", GetType(System.String))
        ' The display text joins the slip number and item name with a hyphen.
        oDtPhauThuat_.Columns("tenhienthi").Expression = "sophieu + '-' + tenhh"

        oDtPhauThuat_ = oDtPhauThuat_.DefaultView.ToTable()
        ' The copied column is made writable after ToTable.
        oDtPhauThuat_.Columns("tenhienthi").ReadOnly = False
        cboPhauThuat.DisplayMember = "tenhienthi"
        cboPhauThuat.ValueMember = "mathanhtoanct"
        cboPhauThuat.DataSource = oDtPhauThuat_

        bDangNap_ = False
    End Sub

    Private Sub LayYLenh(Optional ByVal bValueChanged As Boolean = True)
        If bDangTim_ Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Dim l As Long = LrMaCTPT
        ' Any non-zero surgery-detail ID makes the consumables flag true, even when LrTieuHao is
        ' false.
        Dim bTieuHao As Boolean = LrTieuHao
        If Not bTieuHao AndAlso l <> 0 Then bTieuHao = True

        If bPhongMo_ Then
            If LrTieuHao Then
                ' When no surgery is selected, the null-conditional gives Nothing, which becomes 0
                ' in the Long. The same holds for iMaKk_ below.
                l = cboPhauThuat.SelectedItem?("mathanhtoanct")

                ' The ward comes from the patient record when "use ordering ward" is ticked.
                ' Otherwise it comes from the surgery's own ward or from the ward list, depending
                ' on bKhoaKe_TieuHao.
                If chkKhoaChiDinh.Checked Then
                    iMaKk_ = CInt(ucHC.LrBanGhi("makk").ToString())
                Else
                    If Not bKhoaKe_TieuHao Then
                        iMaKk_ = cboPhauThuat.SelectedItem?("makkm")
                    Else
                        iMaKk_ = cboKhoaPhauThuat.SelectedItem?("makk")
                    End If
                End If
            Else
                If chkKhoaChiDinh.Checked Then
                    iMaKk_ = CInt(ucHC.LrBanGhi("makk").ToString())
                Else
                    iMaKk_ = cboKhoaPhauThuat.SelectedItem?("makk")
                End If
            End If

            Dim oDt As DataTable = duLieuLamViec_.LayBangDL(String.Format("Select maphong From dmphong where makk={0}", iMaKk_), "", False)

            ' The room falls back to 0 when the ward has no rooms. The current room is kept if it
            ' belongs to the ward; otherwise the ward's first room is used.
            If IsNothing(oDt) OrElse oDt.Rows.Count = 0 Then
                iMaPhong_ = 0
            ElseIf oDt.Select(String.Format("maphong={0}", iMaPhong_)).Length = 0 Then
                iMaPhong_ = ValNothing(oDt.Rows(0)("maphong"))
            End If

        End If

        Dim sLoi As String = ""
        ' Store type picks the thuoc parameter: treating ward gives 2, records reception gives 0
        ' or 1 by the drug checkbox, and every other type gives 3.
        Dim iThuoc As Integer = 3
        If iLoaiKhoXuat_ = LoaiKhoXuat.KhoaDieuTri Then iThuoc = 2
        If iLoaiKhoXuat_ = LoaiKhoXuat.NhanHoSo Then iThuoc = If(chkKeThuoc.Checked, 0, 1)

        ' The separate-prescription ID is sent only when bLocDonEvrofen_ is set. Otherwise DBNull
        ' is passed.
        oDtDortalor_ = duLieuLamViec_.StoredToDatatable("spgetthanhtoan", sLoi, _
                                                     "makcb", SqlDbType.NVarChar, LrMaKcb, _
                                                     "makhambenh", SqlDbType.BigInt, ValNull(LrMaKhamBenh), _
                                                     "madieutri", SqlDbType.BigInt, ValNull(LrMaDieuTri), _
                                                     "madieutridn", SqlDbType.BigInt, If(bLocDonEvrofen_, ValNull(iMaDieuTriDN_), DBNull.Value), _
                                                     "mactpt", SqlDbType.BigInt, ValNull(l), _
                                                     "makk", SqlDbType.Int, ValNull(iMaKk_), _
                                                     "thuoc", SqlDbType.Int, iThuoc, _
                                                     "tieuhao", SqlDbType.Bit, bTieuHao _
                                                    )


        ' The cursor is reset before the error check so it is restored on both paths. On failure,
        ' message 52200 is shown and the old slip list stays bound.
        Me.Cursor = Cursors.Default
        If oDtDortalor_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52200, sLoi)
            Exit Sub
        End If

        LayGiaTriMacDinh(oDtDortalor_, "thanhtoan")
        KySoTrangThai(oDtDortalor_, KySoPhieu.ThanhToan, False)
        ' Keyed on mathanhtoan, so duplicate pelrimex from the procedure cause an error here.
        oDtDortalor_.PrimaryKey = New DataColumn() {oDtDortalor_.Columns("mathanhtoan")}

        bDangNap_ = True
        ' DataSource is assigned while bDangNap_ is raised, and the display and value members are
        ' set after it.
        cboSoPhieu.DataSource = oDtDortalor_
        cboSoPhieu.DisplayMember = "sophieu"
        cboSoPhieu.ValueMember = "mathanhtoan"
        bDangNap_ = False

        ' The change handler is called directly, with change type Code, after bDangNap_ is
        ' cleared. Passing False reloads the slip list without calling it.
        If bValueChanged Then cboSoPhieu_ValueChanged(cboSoPhieu, New LrSystemCore.LrComboBoxValueChangedEventArgs(LrComboBoxChangedType.Code))


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LayChiTiet()
        If bDangTim_ Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim sLoi As String = ""

        Dim iLoaiKhoan As Integer
        ' The line type is 2 for inpatient wards. For the outpatient ward it is 3 when day
        ' treatment is ticked and 1 otherwise.
        If iKhoaDieuTri_ = KhoaDieuTri.KhoaNgoaiTru Then
            iLoaiKhoan = If(ucHC.chkDTNT.Checked, 3, 1)
        Else
            iLoaiKhoan = 2
        End If

        Dim sMaThe As String = ""
        ' With no patient record, the card key is empty and madoituong is sent as -1.
        If ucHC.LrBN IsNot Nothing Then sMaThe = ucHC.LrBN("mathe").ToString() & ucHC.LrBN("maql").ToString()

        If chkKeThuoc.Checked Then
            oDtChiTiet_ = duLieuLamViec_.StoredToDatatable("spgetthanhtoanctthuoc", sLoi, _
                                                           "matlkhoan", SqlDbType.Int, iLoaiKhoan, _
                                                           "madoituong", SqlDbType.Int, If(ucHC.LrBN Is Nothing, -1, ucHC.LrBN("madoituong")), _
                                                           "mathanhtoan", SqlDbType.Int, ValNull(iMaThanhToan_), _
                                                           "kemhamluong", SqlDbType.Bit, bYLenhThuocKemHamLuong_, _
                                                           "kieuke", SqlDbType.Int, iKieuKe_, _
                                                           "mathe", SqlDbType.NVarChar, sMaThe _
                                                          )
            ' The two extra columns are added only when the drug procedure did not return them.
            ' The drug detail table then always has both columns.
            If oDtChiTiet_ IsNot Nothing Then
                If Not oDtChiTiet_.Columns.Contains("makhoangop") Then
                    oDtChiTiet_.Columns.Add("makhoangop", GetType(String))
                End If
                If Not oDtChiTiet_.Columns.Contains("bquyenloaidichvu") Then
                    oDtChiTiet_.Columns.Add("bquyenloaidichvu", GetType(Boolean))
                End If
            End If
            If bKeNhanh_ Then
                KeNhanhNapThamSo()
            End If
        Else
            oDtChiTiet_ = duLieuLamViec_.StoredToDatatable("spgetthanhtoanctdichvu", sLoi, _
                                                           "matlkhoan", SqlDbType.Int, iLoaiKhoan, _
                                                           "madoituong", SqlDbType.Int, If(ucHC.LrBN Is Nothing, -1, ucHC.LrBN("madoituong")), _
                                                           "mathanhtoan", SqlDbType.Int, ValNull(iMaThanhToan_), _
                                                           "kieuke", SqlDbType.Int, iKieuKe_, _
                                                           "mathe", SqlDbType.NVarChar, sMaThe _
                                                                                                )

        End If

        If oDtChiTiet_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52220, sLoi)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' These defaults fill grid-added rows: not bold, ratio 100, quantity 1, and divisor 1 when
        ' that column exists.
        oDtChiTiet_.Columns("bold").DefaultValue = False
        oDtChiTiet_.Columns("tyle").DefaultValue = 100
        If oDtChiTiet_.Columns.Contains("soluongchia") Then
            oDtChiTiet_.Columns("soluongchia").DefaultValue = 1
        End If
        oDtChiTiet_.Columns("soluong").DefaultValue = 1
        ' The view hides bold rows. LayNguonKhoan must run after this load, because it reads those
        ' rows from oDtChiTiet_.
        oDtChiTiet_.DefaultView.RowFilter = "bold = 0"
        LayNguonKhoan()
        ' Outside records reception, the ward-stock selector follows the first visible line's
        ' ward.
        If iLoaiKhoXuat_ <> LoaiKhoXuat.NhanHoSo AndAlso oDtChiTiet_.DefaultView.Count <> 0 Then cboTuTruc.SelectedValue = oDtChiTiet_.DefaultView.Item(0)("makk")
        bDangNap_ = True
        ' The layout is applied before the DataSource is set, while bDangNap_ suppresses the
        ' handlers that check it.
        ModHieuCom.DinhDangLuoi(dgvYLenh, oDtChiTiet_, If(chkKeThuoc.Checked, sDDThuoc_, sDDDichVu_), 0UI, "dgvc", False, False, False)
        dgvYLenh.DataSource = oDtChiTiet_
        ' Within one thutu, bold rows sort before plain rows, and stt breaks ties.
        oGridGrouper.Sort = "thutu,bold DESC,stt"
        ' The property is assigned its own value, which runs its setter again after the sort
        ' change.
        oGridGrouper.GroupHeaderContentColumns = oGridGrouper.GroupHeaderContentColumns
        ' The total sums thanhtien over the grouping source and skips group-header rows
        ' (IsGroupHeader = 0). It is formatted with the configured money format.
        txtCPCongPhieu.Text = CStr(ModHieuSys.FormatNumber(oGridGrouper.GroupingSource.Compute("SUM(thanhtien)", ColGrNames.IsGroupHeader + " = 0"), iDinhDangThanhTien_, 0, False))
        bDangNap_ = False

        LayChiTietSaoChep()

        ' HienDieuKhien runs after binding because the icon positions depend on the newly created
        ' item-name column.
        HienDieuKhien()

        ' Re-entering the current cell replays the per-cell setup for whichever row is selected
        ' after the reload.
        If dgvYLenh.CurrentCell IsNot Nothing Then dgvYLenh_CellEnter(dgvYLenh, New DataGridViewCellEventArgs(dgvYLenh.CurrentCell.ColumnIndex, dgvYLenh.CurrentCell.RowIndex))
        Me.Cursor = Cursors.Default
    End Sub


End Class
