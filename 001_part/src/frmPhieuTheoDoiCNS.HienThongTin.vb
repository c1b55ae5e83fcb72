' Loads one monitoring record into the entry fields or clears them, re-sorts the record list,
' builds a day list for copying, finds the active tab page, shortens a name, cancels an edit, and
' picks a chart renderer by print template. HienThongTin ties the detail tables oDtTD_ and oDtHD_
' to the current record through their row filters and sets the button pattern with NutBam.
' SapXepNguon rebinds dgvDS to a date-descending copy of oDtDS_ and stores the edited row's
' position in iViTriDangSua. Huy discards pending changes, deletes child rows of a record that has
' no parent row in the database, then re-enters the first grid row. bDangNap_ is set to True while
' grids are rebound and reset afterwards.
Imports LrEnums.NoiTru
Imports LrHelperCore.ModAccess
Imports LrHelperCore.ModCnNgoai
Imports LrHelperCore.ModHeThong
Imports LrHelperCore.ModJalnolioHel
Imports LrHelperCore.ModWKySo
Imports LrHelperCore.ModNoiTruHel
Imports LrHelperCore.ModXml
Imports LrSystemCore.ConnectData
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModJalnolioCom
Imports LrSystemCore.ModJalnolioSys
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModTuDien
Imports LrSystemCore.ModThietLap

Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form
    ''' <summary>
    ''' With no row, every field is emptied, iMaTheoDoi_ becomes Nothing, conventions load for id 0
    ''' and buttons take pattern "1122223". With a row, each column is copied into its control and
    ''' pattern "1112113" is used.
    ''' </summary>
    Private Sub HienThongTin(Optional ByVal oDr As DataRow = Nothing)
        If oDr Is Nothing Then
            iMaTheoDoi_ = Nothing
            txtMaNV.LrGiaTri(False) = ""
            txtNgay.Text = ""
            txtMach.Text = ""
            txtNhietDo.Text = ""
            txtSPO2.Text = ""
            txtHuyetAp.Text = ""
            txtCanNang.Text = ""
            txtChieuCao.Text = ""
            txtBMI.Text = ""
            txtNhipTho.Text = ""

            txtC4.Text = ""
            txtC5.Text = ""
            txtC6.Text = ""
            txtC7.Text = ""
            txtC8.Text = ""
            txtC9.Text = ""
            txtC10.Text = ""
            txtC11.Text = ""
            txtC12.Text = ""
            txtC13.Text = ""
            txtC14.Text = ""
            txtC15.Text = ""
            txtC16.Text = ""
            txtC17.Text = ""
            txtC18.Text = ""
            txtC19.Text = ""

            txtBoHuyetAp.Text = ""
            lblAiLam.Tag = ""

            txtYThuc.Text = ""
            txtNiemMac.Text = ""
            txtCheDoAn.Text = ""
            txtTuVan.Text = ""
            txtPhanCap.Text = ""
            txtPhanCap.LrGiaTri(False) = ""
            txtnhandinh.Text = ""
            txtchamsocdieuduong.Text = ""
            txtxoaytro.Text = ""
            txtthuchiencls.Text = ""
            txtthuchienthuoc.Text = ""
            txttuvangdsk.Text = ""
            txtbangiao.Text = ""
            txtcanthiepdd1.Text = ""
            txtcanthiepdd2.Text = ""

            chkThuongQuy.Checked = False
            chkBoSung.Checked = False
            chkXetNghiem.Checked = False
            chkNoiQuy.Checked = False
            chkVeSinh.Checked = False
            chkGiaoDuc.Checked = False
            txtGhiChu.Text = ""
            KySoTrangThai(ptbKySo, "")
            ' "1 = 2" is never true, so the views show no detail rows. The check for Nothing
            ' covers the case where the table has not been loaded yet.
            If oDtTD_ IsNot Nothing Then oDtTD_.DefaultView.RowFilter = "1 = 2"
            If oDtHD_ IsNot Nothing Then oDtHD_.DefaultView.RowFilter = "1 = 2"
            LoadQuyUocTheoPhieu(0)

            NutBam("1122223")
        Else
            ' The record id is kept in iMaTheoDoi_, which the row filters below and the deletes in
            ' Huy rely on.
            iMaTheoDoi_ = CLng(ValNothing(oDr("matheodoi")))
            txtMaNV.LrGiaTri(False) = oDr("manv").ToString
            txtNgay.Value = ValDate(oDr("ngay"))
            txtMach.Text = oDr("mach").ToString
            txtNhietDo.Text = oDr("nhietdo").ToString
            txtSPO2.Text = oDr("spo2").ToString
            txtHuyetAp.Text = oDr("huyetap").ToString
            txtCanNang.Text = oDr("cannang").ToString
            txtChieuCao.Text = oDr("chieucao").ToString
            txtBMI.Text = oDr("bmi").ToString
            ' Only the nhiptho value passes through BoSoKhongThua before display; the other vital
            ' signs are shown as stored.
            txtNhipTho.Text = BoSoKhongThua(oDr("nhiptho").ToString)
            txtC4.Text = oDr("c4").ToString
            txtC5.Text = oDr("c5").ToString
            txtC6.Text = oDr("c6").ToString
            txtC7.Text = oDr("c7").ToString
            txtC8.Text = oDr("c8").ToString
            txtC9.Text = oDr("c9").ToString
            txtC10.Text = oDr("c10").ToString
            txtC11.Text = oDr("c11").ToString
            txtC12.Text = oDr("c12").ToString
            txtC13.Text = oDr("c13").ToString
            txtC14.Text = oDr("c14").ToString
            txtC15.Text = oDr("c15").ToString
            txtC16.Text = oDr("c16").ToString
            txtC17.Text = oDr("c17").ToString
            txtC18.Text = oDr("c18").ToString
            txtC19.Text = oDr("c19").ToString

            txtBoHuyetAp.Text = oDr("bohuyetap").ToString
            txtGhiChu.Text = oDr("ghichu").ToString
            lblAiLam.Tag = oDr("ailam").ToString

            txtYThuc.Text = oDr("ythuc").ToString
            txtNiemMac.Text = oDr("niemmac").ToString
            txtCheDoAn.Text = oDr("chedoan").ToString
            txtTuVan.Text = oDr("tuvan").ToString

            ' In free-text mode the text column phancap is shown. Otherwise the code maphancap is
            ' set, and the text falls back to phancap only when the code is empty, so rows that
            ' carry only text still display something.
            If txtPhanCap.LrNhapTuDo Then
                txtPhanCap.Text = oDr("phancap").ToString
            Else
                txtPhanCap.LrGiaTri(False) = oDr("maphancap").ToString
                If IsNullOrEmpty(oDr("maphancap").ToString) Then
                    txtPhanCap.Text = oDr("phancap").ToString
                End If
            End If

            txtnhandinh.Text = oDr("nhandinh").ToString
            txtthuchiencls.Text = oDr("thuchiencls").ToString
            txtthuchienthuoc.Text = oDr("thuchienthuoc").ToString
            txttuvangdsk.Text = oDr("tuvangdsk").ToString
            txtbangiao.Text = oDr("bangiao").ToString
            txtcanthiepdd1.Text = oDr("canthiepdd1").ToString
            txtcanthiepdd2.Text = oDr("canthiepdd2").ToString
            txtchamsocdieuduong.Text = oDr("chamsocdieuduong").ToString
            txtxoaytro.Text = oDr("xoaytro").ToString

            chkThuongQuy.Checked = ValBoolean(oDr("thuongquy"))
            chkBoSung.Checked = ValBoolean(oDr("bosung"))
            chkXetNghiem.Checked = ValBoolean(oDr("xetnghiem"))
            chkNoiQuy.Checked = ValBoolean(oDr("noiquy"))
            chkVeSinh.Checked = ValBoolean(oDr("vesinh"))
            chkGiaoDuc.Checked = ValBoolean(oDr("giaoduc"))

            txtGhiChu.Text = oDr("ghichu").ToString

            cboTLMauIn.SelectedValue = oDr("mauin")

            KySoTrangThai(ptbKySo, oDr("daky").ToString)

            ' Unlike the clearing branch, these lines expect oDtTD_ and oDtHD_ to be loaded. The
            ' filter is built by joining the numeric id into the expression.
            oDtTD_.DefaultView.RowFilter = "matheodoi = " & iMaTheoDoi_
            oDtHD_.DefaultView.RowFilter = "matheodoi = " & iMaTheoDoi_
            ' CInt narrows the Long id, so an id above the Integer range raises an
            ' OverflowException here.
            LoadQuyUocTheoPhieu(CInt(iMaTheoDoi_))
            NutBam("1112113")
        End If
    End Sub
    Private Sub SapXepNguon(ByVal iMaTheoDoi As Integer)
        bDangNap_ = True
        iViTriDangSua = -1
        ' Works on a copy so sorting does not reorder oDtDS_. ToTable materialises the sort,
        ' AcceptChanges marks every row unchanged, and the primary key lets Rows.Find locate the
        ' id.
        Dim oDtSapXep As DataTable = oDtDS_.Copy
        oDtSapXep.DefaultView.Sort = "ngay desc"
        oDtSapXep = oDtSapXep.DefaultView.ToTable
        oDtSapXep.AcceptChanges()
        oDtSapXep.PrimaryKey = New DataColumn() {oDtSapXep.Columns("matheodoi")}
        ' The grid receives its own copy, so the later template filter on oDtSapXep does not
        ' change what the grid shows.
        dgvDS.DataSource = oDtSapXep.Copy
        bDangNap_ = False
        Dim oDr As DataRow = oDtSapXep.Rows.Find(iMaTheoDoi)
        ' When the id is missing or only one row exists, the first cell is selected and
        ' iViTriDangSua stays -1.
        If oDr Is Nothing OrElse oDtSapXep.Rows.Count = 1 Then
            dgvDS.CurrentCell = dgvDS(0, 0)
        Else
            Dim iViTri As Integer = oDtSapXep.Rows.IndexOf(oDr)
            dgvDS.CurrentCell = dgvDS(0, iViTri)

            'Lấy vị trí đang sửa
            If chkTLInTheoMauIn.Checked Then
                ' When no template is selected, template 1 is used for the filter.
                oDtSapXep.DefaultView.RowFilter = "mauin = " & If(cboTLMauIn.SelectedValue Is Nothing, 1, cboTLMauIn.SelectedValue)
                oDtSapXep = oDtSapXep.DefaultView.ToTable
                oDtSapXep.PrimaryKey = New DataColumn() {oDtSapXep.Columns("matheodoi")}
                ' Counts the position from the oldest end among this template's rows. For example,
                ' 10 rows with the edited row at index 2 gives 8.
                oDr = oDtSapXep.Rows.Find(iMaTheoDoi)
                If oDr IsNot Nothing Then iViTriDangSua = oDtSapXep.Rows.Count - oDtSapXep.Rows.IndexOf(oDr)
            Else
                ' Without a template filter the position counts over all rows. For example, 5 rows
                ' with the edited row at index 0 (the newest) gives 5.
                iViTriDangSua = oDtSapXep.Rows.Count - iViTri
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds one pre-checked row per calendar day, both ends included. A two-day difference gives
    ''' three rows. If the end precedes the start, DateDiff is negative, the loop never runs and the
    ''' table is empty. Dates are stored as dd/MM/yyyy strings.
    ''' </summary>
    Private Sub LayNgaySaoChep()
        'Tạo dt chọn sao chép
        oDtSaoChep_ = New DataTable
        oDtSaoChep_.Columns.Add("chon", GetType(Boolean))
        oDtSaoChep_.Columns.Add("thu", GetType(String))
        oDtSaoChep_.Columns.Add("ngay", GetType(String))
        Dim dNgay As DateTime = txtSCTuNgay.Value
        Dim iKhoangThoiGian As Integer = CInt(DateDiff(DateInterval.Day, txtSCTuNgay.Value, txtSCDenNgay.Value))
        For i As Integer = 0 To iKhoangThoiGian
            Dim oDr As DataRow = oDtSaoChep_.NewRow
            oDr("chon") = True
            oDr("thu") = LayTenThu(dNgay.AddDays(i).DayOfWeek)
            oDr("ngay") = dNgay.AddDays(i).ToString("dd/MM/yyyy")
            oDtSaoChep_.Rows.Add(oDr)
        Next
        dgvSCNgay.DataSource = oDtSaoChep_
        dgvSCNgay.BringToFront()
    End Sub

    ''' <summary>
    ''' Returns the SelectedIndex of the nearest enclosing TabControl of the focused control, or -1
    ''' when no ancestor is a TabControl. It expects ActiveControl to be set.
    ''' </summary>
    Private Function ViTriTrang() As Integer

        Dim oControl As Control = Me.ActiveControl
        ' A control inside a grid is first swapped for its grid, so the parent walk starts from
        ' the grid.
        If TryCast(LayDieuKhienLuoi(oControl), DataGridView) IsNot Nothing Then
            oControl = LayDieuKhienLuoi(oControl)
        End If

        Dim iTrang As Integer = -1
        While True
            If TypeOf oControl Is TabControl Then
                iTrang = (DirectCast(oControl, TabControl)).SelectedIndex
                Exit While
            ElseIf oControl.Parent IsNot Nothing Then
                oControl = oControl.Parent
            Else
                Exit While
            End If
        End While

        Return iTrang
    End Function

    ''' <summary>
    ''' Returns the last space-separated word, for example "A B C" gives "C". Repeated spaces are
    ''' ignored, and an empty or all-space name gives "".
    ''' </summary>
    Private Function TenDieuDuong(ByVal sHoTen As String) As String
        Dim oPhu As String() = sHoTen.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
        If oPhu.Length = 0 Then Return ""
        Return oPhu(oPhu.Length - 1)
    End Function

    Private Sub Huy()
        bDangNap_ = True
        bThem_ = False
        bSua_ = False

        cboThuongQuy.SelectedIndex(LrSystemCore.LrComboBoxChangedType.Code) = -1
        ' RejectChanges returns oDtDS_ to its last accepted state and drops rows that were added
        ' but not saved.
        oDtDS_.RejectChanges()

        ' Child rows are deleted only when theodoicns has no row with this id, which is the case
        ' for a record whose details were written before the record itself was saved. The children
        ' of a saved record are left untouched.
        Dim sSQL As String = <sql>
                                IF NOT EXISTS (SELECT TOP 1 1 FROM theodoicns WHERE matheodoi = <%= iMaTheoDoi_ %>)
                                BEGIN
                                    DELETE 
	                                FROM   theodoicnstheodoi
	                                WHERE  matheodoi = <%= iMaTheoDoi_ %>;

	                                DELETE 
	                                FROM   theodoicnschamsoc
	                                WHERE  matheodoi = <%= iMaTheoDoi_ %>;

                                    DELETE 
	                                FROM   cnsquyuoctheobn
	                                WHERE  matheodoi = <%= iMaTheoDoi_ %>;
                                END
                            </sql>.Value
        duLieuLamViec_.ThucThiSQL(sSQL, "")

        lblTrangThai.Dung()

        TrangThaiDieuKhien(True)
        bDangNap_ = False

        ' Called after bDangNap_ is reset, so the form reloads from the first grid row as if the
        ' user had selected it.
        dgvDS_RowEnter(dgvDS, New DataGridViewCellEventArgs(0, 0))
    End Sub

    ''' <summary>
    ''' Works on copies, so filtering does not touch the caller's tables. It also updates iTrang_
    ''' and the page label as a side effect before drawing.
    ''' </summary>
    Private Function VeBieuDo(ByVal iBatDau As Integer, ByVal oDtDS As DataTable, ByVal oDtTD As DataTable, Optional ByVal bTrangDau As Boolean = True) As Bitmap
        oDtDS = oDtDS.Copy
        If chkTLInTheoMauIn.Checked Then
            oDtDS.DefaultView.RowFilter = "mauin = " & If(cboTLMauIn.SelectedValue Is Nothing, 1, cboTLMauIn.SelectedValue)
            oDtDS = oDtDS.DefaultView.ToTable
        End If
        oDtTD = oDtTD.Copy
        Dim iSoCot As Integer = GetSoCot(CInt(cboTLMauIn.SelectedValue))

        ' iTrang_ is the zero-based index of the last page. With 10 rows and 4 columns, (10-1)\4 =
        ' 2, so there are 3 pages; with iBatDau_ = 4 the label reads "2/3". Zero rows gives (-1)\4
        ' = 0, because integer division truncates toward zero, so the label shows 1 page.
        iTrang_ = (oDtDS.Rows.Count - 1) \ iSoCot
        lblTrang.Text = (iBatDau_ \ iSoCot + 1).ToString & "/" & (iTrang_ + 1).ToString


        ' The selected value is compared as an object. Any value other than 2 to 8 falls to
        ' VeBieuDo1, which is not given the detail table.
        Select Case cboTLMauIn.SelectedValue
            Case 2
                'Lập lớn
                Return VeBieuDo2(iBatDau, oDtDS, oDtTD)
            Case 3
                'Nội Khoa
                Return VeBieuDo3(iBatDau, oDtDS, oDtTD)
            Case 4
                'ĐKTX
                If ",34020,".Contains(String.Format(",{0},", sMaCoSoKCB)) Then
                    Return VeBieuDo41(iBatDau, oDtDS, oDtTD)
                Else
                    Return VeBieuDo4(iBatDau, oDtDS, oDtTD)
                End If
            Case 5
                ' Only templates 5 to 8 receive bTrangDau, the first-page flag.
                Return VeBieuDo5(iBatDau, oDtDS, oDtTD, bTrangDau)
            Case 6
                Return VeBieuDo6(iBatDau, oDtDS, oDtTD, bTrangDau)
            Case 7
                Return VeBieuDo7(iBatDau, oDtDS, oDtTD, bTrangDau)
            Case 8
                'Tâm Lý
                Return VeBieuDo7CaiTien(iBatDau, oDtDS, oDtTD, bTrangDau)
            Case Else
                Return VeBieuDo1(iBatDau, oDtDS)
        End Select

    End Function

End Class
