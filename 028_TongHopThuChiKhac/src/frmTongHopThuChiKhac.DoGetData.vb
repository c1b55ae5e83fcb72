' Partial form code that fills the filter selectors and the two result grids, remembers the chosen
' cash-deposit view and resizes labels to fit the panel widths. DoGetData is driven by a Datas bit
' mask: each set bit reloads one group, and the groups run in a fixed order so that later queries
' can read selections made by earlier ones, such as the chosen mtsLoaiPhieu values or _maKhoaCa.
' Every loader passes a ByRef msg and jumps to one exit label on failure. ReLoad and LoadConfigs
' raise the shared _flgIgnore flag while they change controls, and restore it only if they were
' the ones to set it.
Imports LrSystemCore
Imports LrEnums
Imports LrHelperCore
Imports LrSystem
Partial Public Class frmTongHopThuChiKhac
    Inherits System.Windows.Forms.Form

#Region " Fields "

#End Region

#Region " Protected methods "

    ''' <summary>
    ''' Saves the caller's _flgIgnore value so that a nested call does not clear a flag set further
    ''' up. All menu items are unchecked first. The item whose AccessibleName equals the integer
    ''' value of _viewNopQuy as text is then checked, and its AccessibleDescription goes into
    ''' lblNopQuy. For example, an enum value of 2 matches the item named "2". If no item matches,
    ''' nothing stays checked and the label keeps its old text.
    ''' </summary>
    Protected Overridable Sub LoadConfigs()
        'Đưa các config đc lưu ra các control

        'Đặt trạng thái ignore
        Dim flgI As Boolean = _flgIgnore

        'Đặt trạng thái ignore
        If Not flgI Then _flgIgnore = True

        'Truy xuất danh sách các menu item
        Dim menuItems As ToolStripMenuItem() = cmsNopQuy.Items _
                                                            .Cast(Of ToolStripItem)() _
                                                            .Where(Function(t) TypeOf (t) Is ToolStripMenuItem) _
                                                            .Cast(Of ToolStripMenuItem)() _
                                                            .ToArray()
        'Bỏ chọn tất cả menu item
        menuItems.ToList().ForEach(Sub(t) t.Checked = False)

        ' The stored view is read only when sdQtKhongChiHoanUng is 1. Any other value forces the
        ' TienNopQuy view, and the stored setting is ignored.
        If sdQtKhongChiHoanUng = 1 Then
            'Load config kiểu pptt
            _viewNopQuy = CType(CommonComponents.Configs.ReadConfig(CfgKeys.ViewLoaiTienNopQuy, CfgSection, LoaiTienNopQuys.TienNopQuy), _
                                LoaiTienNopQuys)
        Else
            _viewNopQuy = LoaiTienNopQuys.TienNopQuy

        End If
        'Tìm menu item tương ứng để mark chọn
        For Each menuItem As ToolStripMenuItem In menuItems
            If menuItem.AccessibleName = IntVal(_viewNopQuy).ToString() Then
                lblNopQuy.Text = menuItem.AccessibleDescription
                menuItem.Checked = True
            End If
        Next

        'Thiết lập lại flag ignore
        If Not flgI Then _flgIgnore = False

    End Sub
    ''' <summary>
    ''' Writes both view settings under CfgSection. LoadConfigs in this file reads back only
    ''' ViewLoaiTienNopQuy.
    ''' </summary>
    Protected Overridable Sub SaveConfigs()

        CommonComponents.Configs.WriteConfig(CfgKeys.ViewLoaiTienThu, CfgSection, _viewTienThu)
        CommonComponents.Configs.WriteConfig(CfgKeys.ViewLoaiTienNopQuy, CfgSection, _viewNopQuy)

    End Sub

#End Region

#Region " Private methods "

    ''' <summary>
    ''' msg is ByRef and is cleared on entry. Each failing step prefixes it with a context message
    ''' and jumps to ThatBai, which skips all later groups. DanhMuc runs first because the reason,
    ''' book and employee queries build their filters from mtsLoaiPhieu.
    ''' </summary>
    Private Sub DoGetData(ByVal maKCB As String,
                          Optional ByVal data As Datas = Datas.TatCa,
                          Optional ByVal show As Boolean = True,
                          Optional ByRef msg As String = "")

        ' Remembers whether the wait cursor was already showing, so that only the call that set it
        ' puts it back at ThatBai.
        Dim flgW As Boolean = IsWaitCursor()
        If Not flgW Then SetCursor(Cursors.WaitCursor)
        msg = ""
        If Not (data And Datas.DanhMuc) = 0 Then
            Dim id As String = ""
            Dim dta As DataTable = Nothing
            Dim newRow As DataRow

            ' The bill-type selector is bound straight to the MaLoaiTcKhacs enum values, with no
            ' database call.
            dta = ExEnum(Of MaLoaiTcKhacs).ToDataTable(True)
            mtsLoaiPhieu.DataSource = dta
            If Not IsNullOrEmpty(id) Then mtsLoaiPhieu.SelectedString = id

            id = mtsNgoaiGio.SelectedString
            dta = New DataTable()
            dta.Columns.AddRange(New DataColumn() {New DataColumn("code", GetType(Integer)),
                                                   New DataColumn("text", GetType(String))})
            ' Codes 0 and 1 are used later by the ngoaigio parameter. With one code selected,
            ' CType converts "1" to True and "0" to False; with both selected, DBNull is sent.
            dta.Rows.Add(0, "Trong giờ")
            dta.Rows.Add(1, "Ngoài giờ")
            mtsNgoaiGio.DataSource = dta

            id = mtsLyDoTK.SelectedString
            ' The selected type string is placed as-is inside IN (...). Selecting types 1 and 3
            ' gives "maloaitckhac IN (1,3)". With nothing selected the filter is empty and every
            ' reason row is loaded.
            dta = duLieuLamViec_.LayBangTheoTen(TbNames.dmlydotckhac, msg, If(mtsLoaiPhieu.IsUnSelectedAll,
                                                              "",
                                                              "maloaitckhac IN (" & mtsLoaiPhieu.SelectedString & ")"),
                                                 False,
                                                 True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục lý do thống kê: " & msg
                GoTo ThatBai
            End If
            mtsLyDoTK.DataSource = dta
            If Not IsNullOrEmpty(id) Then mtsLyDoTK.SelectedString = id

            id = mtsHinhThucTT.SelectedString
            dta = duLieuLamViec_.LayBangTheoTen(TbNames.dmhinhthuctt, msg, "", _
                                                False, True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục hình thức thanh toán: " & msg
                GoTo ThatBai
            End If
            ' Copy gives the control a separate DataTable instance from the one LayBangTheoTen
            ' returned.
            dta = dta.Copy()
            mtsHinhThucTT.DataSource = dta
            If Not IsNullOrEmpty(id) Then mtsHinhThucTT.SelectedString = id

            id = mtsNhanVienKh.SelectedString
            dta = duLieuLamViec_.LayBangTheoTen(TbNames.dmnhanvien, _
                                                msg, "", _
                                                False, _
                                                True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục nhân viên: " & msg
                GoTo ThatBai
            End If
            dta = dta.Copy()
            ' RowFilter is set before DataSource, so the employee list for closed shifts shows
            ' only rows whose manv is the current user's ID.
            mtsNhanVienKh.RowFilter = "manv = " & iNguoiDungID_
            mtsNhanVienKh.DataSource = dta
            If Not IsNullOrEmpty(id) Then mtsNhanVienKh.SelectedString = id

            id = mtsKhoaCa.SelectedString
            dta = New DataTable()
            dta.Columns.Add("val", GetType(Integer))
            dta.Columns.Add("text", GetType(String))
            newRow = dta.NewRow()
            newRow("val") = 1
            newRow("text") = "Chưa khóa ca"
            dta.Rows.Add(newRow)
            newRow = dta.NewRow()
            newRow("val") = 2
            newRow("text") = "Đã khóa ca"
            dta.Rows.Add(newRow)
            'Thiết lập datasource
            mtsKhoaCa.DataSource = dta
            ' The previous selection is applied even when it is empty. SelectAll then makes the
            ' first load default to both shift states.
            mtsKhoaCa.SelectedString = id
            'Nếu chưa có phần tử nào được chọn, thì chọn tất cả
            If mtsKhoaCa.IsUnSelectedAll Then mtsKhoaCa.SelectAll()
        End If

        ' This group needs the mtsLoaiPhieu selection made in the DanhMuc step. With no type
        ' selected, the filter is "maloaitckhac IS NOT NULL", so only books that have a type are
        ' listed.
        If IsSetBitOf(Datas.DanhSachQuyenTc, data) Then
            Dim oldMaQuyen As String = mtsQuyen.SelectedString
            Dim dta As DataTable = duLieuLamViec_.LayBangTheoTen(TbNames.dmquyentc, msg, _
                                                                 If(mtsLoaiPhieu.IsUnSelectedAll,
                                                                    "maloaitckhac IS NOT NULL",
                                                                    "maloaitckhac IN (" & mtsLoaiPhieu.SelectedString & ")"),
                                                                 False, _
                                                                 True, "", "")
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh mục quyển thu chi: " & msg
                GoTo ThatBai
            End If
            dta = dta.Copy()
            mtsQuyen.DataSource = dta
            If Not IsNullOrEmpty(oldMaQuyen) Then mtsQuyen.SelectedString = oldMaQuyen

            mtsQuyen.Width += 1
        End If

        If IsSetBitOf(Datas.DanhSachNhanVien, data) Then
            ' The dates are widened with BeginOfDay and EndOfDay so that the whole of both end
            ' days is covered. An empty date box is sent as DBNull.
            Dim dta As DataTable = duLieuLamViec_.StoredToDatatable(ProcNames.spgetdmnhanvienthuchikhac,
                                                               msg,
                                            "maloaitckhac", SqlDbType.NVarChar,
                                                If(mtsLoaiPhieu.IsUnSelectedAll, DBNull.Value, CObj(mtsLoaiPhieu.SelectedString)),
                                            "tungay", SqlDbType.DateTime, If(IsNullOrEmpty(uctTuNgay.Value), DBNull.Value, CObj(BeginOfDay(uctTuNgay.Value, False))),
                                            "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(uctDenNgay.Value), DBNull.Value, CObj(EndOfDay(uctDenNgay.Value, False))))
            mtsNhanVien.DataSource = dta
        End If

        If IsSetBitOf(Datas.DanhSachCaDaKhoa, data) Then
            ' Runs before the DanhSachPhieu group because the closed-shift bill query reads the
            ' _maKhoaCa set here.
            Dim dta As DataTable = duLieuLamViec_.StoredToDatatable(ProcNames.spgetdscathuchikhacdakhoa,
                                                                    msg,
                                                "tungay", SqlDbType.DateTime, If(IsNullOrEmpty(uctTuNgayKh.Value), DBNull.Value, CObj(uctTuNgayKh.Value)),
                                                "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(uctDenNgayKh.Value), DBNull.Value, CObj(uctDenNgayKh.Value)),
                                                "manv", SqlDbType.NVarChar, mtsNhanVienKh.SelectedString)
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách ca đã khóa: " & msg
                GoTo ThatBai
            End If
            SrcDsCaDaKhoa = dta

            'Tìm row có mã = mã vừa chọn trước đó
            Dim row As DataGridViewRow = Nothing
            ' Integer.MinValue marks that no shift was selected before, and then the lookup by
            ' makhoaca is skipped.
            If _maKhoaCa <> Integer.MinValue Then
                row = dtgDsCaDaKhoa.Rows.Cast(Of DataGridViewRow)() _
                                        .FirstOrDefault(Function(t) t.DataBoundItem("makhoaca") = _maKhoaCa)
            End If
            'Tìm row cuối cùng
            If row Is Nothing Then
                ' Falls back to the last row when the earlier shift is no longer in the list or
                ' none was selected. On an empty grid, row stays Nothing and nothing is moved.
                row = dtgDsCaDaKhoa.Rows.Cast(Of DataGridViewRow)() _
                                       .LastOrDefault()
            End If

            'Nếu currentrow chưa chọn thì chọn lại
            If row IsNot Nothing AndAlso
               Not dtgDsCaDaKhoa.CurrentRow Is row Then
                ' Keeps the user's current column when moving to the other row. If there is no
                ' current cell, the column of the first displayed cell is used.
                Dim firstColumn As Integer = If(dtgDsCaDaKhoa.CurrentCell Is Nothing,
                                                dtgDsCaDaKhoa.FirstDisplayedCell.ColumnIndex,
                                                dtgDsCaDaKhoa.CurrentCell.ColumnIndex)
                dtgDsCaDaKhoa.CurrentCell = row.Cells(firstColumn)
            End If

            'Mark lại mã mới
            _maKhoaCa = If(dtgDsCaDaKhoa.CurrentRow Is Nothing,
                           Integer.MinValue,
                           CType(CType(dtgDsCaDaKhoa.CurrentRow.DataBoundItem, DataRowView).Row.Item("makhoaca"), Integer))
        End If

        ' Has two modes. With rbbTongHopTC checked, bills between _oTuNgay and _oDenNgay are
        ' filtered by every selector, and a selector with all items chosen sends DBNull.
        ' Otherwise, only the bills of the closed shift in _maKhoaCa are loaded, using the
        ' closed-shift date range and employee.
        If Not (data And Datas.DanhSachPhieu) = 0 Then
            Dim dta As DataTable = Nothing
            'Nếu là xem đang trong ca lv  
            If rbbTongHopTC.Checked Then
                dta = duLieuLamViec_.StoredToDatatable(ProcNames.spgetdsphieuthuchikhac,
                                                       msg,
                                                   "tungay", SqlDbType.DateTime, _oTuNgay,
                                                   "denngay", SqlDbType.DateTime, _oDenNgay,
                                                   "ngoaigio", SqlDbType.Bit, If(mtsNgoaiGio.IsSelectedAll, DBNull.Value, CObj(CType(mtsNgoaiGio.SelectedString, Boolean))),
                                                   "maloaitckhac", SqlDbType.NVarChar, If(mtsLoaiPhieu.IsSelectedAll, DBNull.Value, CObj(mtsLoaiPhieu.SelectedString)),
                                                   "maquyentc", SqlDbType.NVarChar, If(mtsQuyen.IsSelectedAll, DBNull.Value, CObj(mtsQuyen.SelectedString)),
                                                   "manv", SqlDbType.NVarChar, If(mtsNhanVien.IsSelectedAll, DBNull.Value, CObj(mtsNhanVien.SelectedString)),
                                                   "malydotckhac", SqlDbType.NVarChar, If(mtsLyDoTK.IsSelectedAll, DBNull.Value, CObj(mtsLyDoTK.SelectedString)),
                                                   "mahinhthuctt", SqlDbType.NVarChar, If(mtsHinhThucTT.IsSelectedAll, DBNull.Value, CObj(mtsHinhThucTT.SelectedString)),
                                                   "dakhoaca", SqlDbType.NVarChar, If(Not mtsKhoaCa.Visible OrElse mtsKhoaCa.IsSelectedAll, DBNull.Value, CObj(mtsKhoaCa.SelectedString)),
                                                   "sttgroupby", SqlDbType.NVarChar, grgDsPhieu.GroupOn,
                                                   "sttorderby", SqlDbType.NVarChar, grgDsPhieu.Sort)
            Else
                dta = duLieuLamViec_.StoredToDatatable(ProcNames.spgetdsphthuchikhacdakhoaca,
                                                       msg,
                                                   "tungay", SqlDbType.DateTime, If(IsNullOrEmpty(uctTuNgayKh.Value), DBNull.Value, CObj(uctTuNgayKh.Value)),
                                                   "denngay", SqlDbType.DateTime, If(IsNullOrEmpty(uctDenNgayKh.Value), DBNull.Value, CObj(uctDenNgayKh.Value)),
                                                   "manv", SqlDbType.NVarChar, mtsNhanVienKh.SelectedString,
                                                   "makhoaca", SqlDbType.NVarChar, _maKhoaCa,
                                                   "sttgroupby", SqlDbType.NVarChar, grgDsPhieu.GroupOn,
                                                   "sttorderby", SqlDbType.NVarChar, grgDsPhieu.Sort)
            End If
            If Not IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp danh sách phiếu: " & msg
                GoTo ThatBai
            End If
            ' The "chon" column is added after loading with a default of True, so every returned
            ' row starts out marked. Grouping and sort order come from grgDsPhieu and are applied
            ' by the stored procedure.
            Dim gridColumn As New DataColumn("chon", GetType(Boolean))
            gridColumn.DefaultValue = True
            dta.Columns.Add(gridColumn)
            SrcDsPhieu = dta


        End If

' Reached both after a normal finish and from each failed step.
ThatBai:
        If Not flgW Then SetCursor(Cursors.Default)

    End Sub

    ''' <summary>
    ''' When iAnSo0VoNghiaTienTrenCacCs is nonzero, the decimals are optional "#" digits. With
    ''' iDinhDangTienThu = 2 the format is "###,###,##0.##", so 1500.50 shows as "1,500.5".
    ''' Otherwise "N2" always shows "1,500.50". The same format is applied to every listed money
    ''' column.
    ''' </summary>
    Private Sub InitInterface()

        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0, "###,###,##0." & "".PadLeft(iDinhDangTienThu, "#"c), "N" & iDinhDangTienThu),
                             dtcThuNhaThuoc.DefaultCellStyle,
                             dtcThuKhac.DefaultCellStyle,
                             dtcChiKhac.DefaultCellStyle,
                             dtcThuBanHang.DefaultCellStyle,
                             dtcChiNhaThuoc.DefaultCellStyle,
                             dtcTamThuNhaThuoc.DefaultCellStyle,
                             dtcTienThuKTM.DefaultCellStyle,
                             dtcTienThuTM.DefaultCellStyle)

        'Ẩn thu bán hàng
        SetPropertySameValue("Visible", False,
                             dtcThuBanHang, lblThuBanHang, txtThuBanHang)
    End Sub

#End Region

#Region " Public methods "

    ''' <summary>
    ''' Passes Nothing for maKCB. The ignore flag is restored before the error box is shown, and
    ''' InitInterface runs even when loading failed.
    ''' </summary>
    Protected Friend Overloads Sub ReLoad(ByVal data As Datas)
        Dim flgI As Boolean = _flgIgnore
        If Not flgI Then _flgIgnore = True
        Dim msg As String = ""
        DoGetData(Nothing, data, True, msg)
        If Not flgI Then _flgIgnore = False
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "", True, True)
        InitInterface()

    End Sub

#End Region

#Region " spContent "

    ''' <summary>
    ''' Below 615 pixels the amount panel is hidden. From 615 to 699 it shows short labels, and from
    ''' 700 up it shows long labels. Each branch checks the current text and visibility first, so
    ''' repeated resizes within one band change nothing. For example, a width of 650 shows the panel
    ''' with "Thu" and "Chi".
    ''' </summary>
    Private Sub AdjustInterface()
        If spContent.Panel2.Width < 615 AndAlso fpnSoTien.Visible Then
            fpnSoTien.Visible = False

        ElseIf spContent.Panel2.Width >= 615 AndAlso
            spContent.Panel2.Width < 700 AndAlso
            (lblThuNhaThuoc.Text <> "Thu N.Thuốc:" OrElse Not fpnSoTien.Visible) Then

            fpnSoTien.Visible = True
            lblThuNhaThuoc.Text = "Thu N.Thuốc:"
            lblTongThu.Text = "Thu"
            lblChiKhac.Text = "Chi"

        ElseIf spContent.Panel2.Width >= 700 AndAlso
            (lblThuNhaThuoc.Text <> "Thu N.Thuốc" OrElse Not fpnSoTien.Visible) Then

            fpnSoTien.Visible = True
            lblThuNhaThuoc.Text = "Thu N.Thuốc"
            lblTongThu.Text = "Tổng thu"
            lblChiKhac.Text = "Tổng chi"

        End If

        AdjustSplitPanel1()

    End Sub

#End Region

#Region " spContent.Panel1 "

    ''' <summary>
    ''' Date labels switch between short and long text at 395 pixels. The filter labels switch
    ''' between width 65 and width 85 at 350 pixels. Both checks compare against the current label
    ''' text, so controls are only written when the band changes.
    ''' </summary>
    Private Sub AdjustSplitPanel1()

        'Nếu nhỏ hơn 395 thì đưa thành từ đến, ngược lại thì từ ngày
        If spContent.Panel1.Width < 395 AndAlso
            lblTuNgay.Text <> "&Từ" Then

            lblTuNgay.Text = "&Từ"
            lblDenNgay.Text = "Đế&n"
            lblTuNgayKh.Text = "&Từ"
            lblDenNgayKh.Text = "Đế&n"

        ElseIf spContent.Panel1.Width >= 395 AndAlso
            lblTuNgay.Text <> "&Từ ngày" Then

            lblTuNgay.Text = "&Từ ngày"
            lblDenNgay.Text = "Đế&n ngày"
            lblTuNgayKh.Text = "&Từ ngày"
            lblDenNgayKh.Text = "Đế&n ngày"

        End If

        'Nếu nhỏ hơn 350 thì, giảm width các label ngoại giờ, pp thanh toán, khóa ca
        If spContent.Panel1.Width < 350 AndAlso
            lblNgoaiGio.Text <> "Ng.Giờ" Then

            SetPropertySameValue("Width", 65,
                                 lblNgoaiGio, lblHinhThucTT, lblKhoaCa)

            lblNgoaiGio.Text = "Ng.Giờ"
            lblHinhThucTT.Text = "&H.T T.T"
            lblKhoaCa.Text = "&Khóa ca"
            lblNhanVienKh.Text = "&Nh.Viên"

        ElseIf spContent.Panel1.Width >= 350 AndAlso
            lblNgoaiGio.Text <> "Ngoài giờ" Then

            SetPropertySameValue("Width", 85,
                                 lblNgoaiGio, lblHinhThucTT, lblKhoaCa)

            lblNgoaiGio.Text = "Ngoài giờ"
            lblHinhThucTT.Text = "&Hình thức TT"
            lblKhoaCa.Text = "Đã &khóa ca"
            lblNhanVienKh.Text = "&Nhân viên"

        End If

        fpnTuNgayDenNgay.Width = spContent.Panel1.Width


        ' The base width runs from the left edge of mtsNgoaiGio to the right edge of uctDenNgay,
        ' so the selectors line up with the date row.
        Dim newWidth As Integer = uctDenNgay.Location.X +
        uctDenNgay.Width -
        mtsNgoaiGio.Location.X

        ' From 400 pixels up, the selectors grow to fill the panel less a 10-pixel margin, capped
        ' at 500 and never narrower than the base. For example, with a panel of 460, X of 90 and a
        ' base of 300, the width is Max(300, Min(360, 500)) = 360.
        If spContent.Panel1.Width >= 400 Then
            newWidth = Math.Max(newWidth, Math.Min(spContent.Panel1.Width - mtsNgoaiGio.Location.X - 10, 500))
        End If

        If mtsNgoaiGio.Width <> newWidth Then _
            SetPropertySameValue("Width", newWidth, mtsNgoaiGio, mtsHinhThucTT, mtsKhoaCa)

    End Sub

#End Region

    ''' <summary>
    ''' Resets the cursor first so the message box is not shown under a wait cursor. When
    ''' resetIgnoreFlag is set, _flgIgnore is cleared no matter what value it had before the call.
    ''' </summary>
    Private Sub ErrorMessage(ByVal text As String,
                             Optional ByVal title As String = "",
                             Optional ByVal resetIgnoreFlag As Boolean = True,
                             Optional ByVal resetCursor As Boolean = True)

        If resetCursor Then Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub

End Class
