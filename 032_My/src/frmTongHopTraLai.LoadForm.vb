' Sets up the form that consolidates return (trả lại) slips and handles its selection events. Load
' calls loadForm to fill the department and warehouse combos and the default month range. It then
' restores checkbox settings from the registry, falling back to the ini file, and binds the
' service-type and debt grids. Choosing a pending slip loads its item lines and total, and
' choosing a print template applies that template's saved warehouse and service-type picks.
' TachTheoLoaiDK submits selected slip ids for consolidation, reloads the pending list and
' switches tabs. The shared DangNapForm flag keeps date-change handling quiet until loading is
' done.
Imports LrEnums.ModEnumCapQuyen
Imports LrEnums.ModEnumDuLieu
Imports LrEnums.ModEnumDungChung_V6_0
Imports LrHelperCore.ModQuavoVia
Imports LrHelpers.ModCalcTuNgayDenNgay
Imports LrHelpers.nhacungcap
Imports LrHelpersNoiTru.KhamBenh.BenhAn
Imports LrHelpersNoiTru.KhamBenhMoiThemNoiTru.KhamBenhNoiTru
Imports LrSystemCore
Imports LrSystemCore.CuaSo
Imports LrSystemCore.ModFinalize
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModHamChuoi
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ThongBao
Imports LrSystemCore.ModRegedit
Imports LrSystemCore.BinhThuong

Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, the approve and cancel-approval buttons are shown, and loadPhieuTraLai may
    ''' restrict slips to the user's permitted warehouses.
    ''' </summary>
    Public Property DuocDuyet As Boolean
    Private Sub frmTongHopTraLai_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DongBoLuoi(dtgPhieuTraLai, dtgThuocVatTu, dtgChiTietNo, dtgChiTietThuocTH, dtgKhoan, dtgDaTHPhieuTraLai, dtgTongNo, dtgDaTHDSPhieu, dtgTH)
        LayDinhDangLuoi(Name & "_" & dtgDaTHDSPhieu.Name, sDinhDangdtgDaTHDSPhieu_)
        LayDinhDangLuoi(Name & "_" & dtgChiTietThuocTH.Name, sDinhDangCTPhieu_)
        LayDinhDangLuoi(Name & "_" & dtgTH.Name, sDinhDangTH_)
        ' Set before any control values change, so txtTuNgay_ValueChanged skips LocKhoaKho while
        ' loadForm assigns the default dates.
        DangNapForm = True
        GridMultiCheckLoaiDichVu.SetSelectAllEnabled(chonCot, True)
        gmcCheck.SetSelectAllEnabled(chon, True)
        GridMultiTongPhieuTra.SetSelectAllEnabled(oDgvc, True)
        ' Close is posted with BeginInvoke rather than called directly, so the form closes after
        ' the Load handler has returned.
        If loadForm() = False Then
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmloaidichvu", msg)
        dtgKhoan.AutoGenerateColumns = False
        dtgKhoan.DataSource = dt
        ' Template rows entered in the print button's grid drive txtLuoiIn_RowEnter, which needs
        ' dtgKhoan already bound by the lines above.
        AddHandler btnIn.DataGridView.RowEnter, AddressOf txtLuoiIn_RowEnter
        btnIn.Enabled = False                                   ' Sửa đổi 03/02/2016
        btnInPhieuDaDuyetTongHopAll.Enabled = False             ' Them moi 03/02/2016
        Dim store As String = mIni_.ReadString("HienMinhChiTiet", "", Name, Nothing)

        ' The stored string is converted implicitly to Boolean, and an empty or missing entry
        ' gives False.
        chkHienMinhChiTiet.Checked = If(store = "", False, store)
        AnHienChiTietTraLai()
        ' Each setting is read from the registry first; the ini file under this form's name is
        ' used only when the registry value is DBNull or empty.
        Dim store_chkInNgayKhiDuyet As Object = GetRegedit("chkInNgayKhiDuyet", "chkInNgayKhiDuyet", "")
        Dim store_chkDuyetInPhieu As Object = GetRegedit("chkDuyetInPhieu", "chkDuyetInPhieu", "")

        Dim bchkInNgayKhiDuyet As Boolean = False
        Dim bchkDuyetInPhieu As Boolean = False
        If Not IsDBNull(store_chkInNgayKhiDuyet) Then
            If store_chkInNgayKhiDuyet.ToString.Length > 0 Then
                bchkInNgayKhiDuyet = If(store_chkInNgayKhiDuyet = "", False, store_chkInNgayKhiDuyet)
            Else
                Dim store_chkInNgayKhiDuyet1 = mIni_.ReadString("DuyetInNgay", "", Name, Nothing)

                bchkInNgayKhiDuyet = If(store_chkInNgayKhiDuyet1 = "", False, store_chkInNgayKhiDuyet1)
            End If
        Else
            Dim store_chkInNgayKhiDuyet1 = mIni_.ReadString("DuyetInNgay", "", Name, Nothing)

            bchkInNgayKhiDuyet = If(store_chkInNgayKhiDuyet1 = "", False, store_chkInNgayKhiDuyet1)
        End If

        If Not IsDBNull(store_chkDuyetInPhieu) Then
            If store_chkDuyetInPhieu.ToString.Length > 0 Then
                bchkDuyetInPhieu = If(store_chkDuyetInPhieu = "", False, store_chkDuyetInPhieu)
            Else
                Dim store_chkDuyetInPhieu1 = mIni_.ReadString("chkDuyetInPhieu", "", Name, Nothing)

                bchkDuyetInPhieu = If(store_chkDuyetInPhieu1 = "", False, store_chkDuyetInPhieu1)
            End If
        Else
            Dim store_chkDuyetInPhieu1 = mIni_.ReadString("chkDuyetInPhieu", "", Name, Nothing)

            bchkDuyetInPhieu = If(store_chkDuyetInPhieu1 = "", False, store_chkDuyetInPhieu1)
        End If

        chkInNgayKhiDuyet.Checked = bchkInNgayKhiDuyet
        chkDuyetInPhieu.Checked = bchkDuyetInPhieu

        ' dtTongNo is kept in a form field so other code can use the same table that backs
        ' dtgTongNo.
        dtTongNo = duLieuLamViec_.StoredToDatatable("getchitietno", msg)
        dtgTongNo.AutoGenerateColumns = False
        dtgTongNo.DataSource = dtTongNo
        ' The lookup is limited to the department selected in cbbKhoa. That combo's value is
        ' already set here because loadForm ran first.
        txtdieutridn.LrCauLenhThamSo = "@makk = '" & cbbKhoa.SelectedValue & "'"
        txtdieutridn.LrTuDongLaynguon = True
        txtdieutridn.LrKhoaBoSung = txtdieutridn.LrCauLenhThamSo
        txtdieutridn.LrGiaTri(False) = 0
        LocKhoaKho()
        Dich(Me, "")
        ' Cleared last, so later date edits trigger LocKhoaKho again.
        DangNapForm = False
    End Sub

    ''' <summary>
    ''' Applies a print template's saved defaults. It sets the warehouse and ticks each service-type
    ''' row in dtgKhoan whose code appears in the template's comma-separated list.
    ''' </summary>
    Private Sub txtLuoiIn_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)

        If CType(btnIn.DataGridView.DataSource, DataTable).Rows.Count = 0 Then Return
        Dim Dr As DataRow = CType(btnIn.DataGridView.DataSource, DataTable).Rows(e.RowIndex)
        If Dr Is Nothing OrElse Dr("tenmauin").Equals(DBNull.Value) Then Return

        TenMauIn = CType(btnIn.DataGridView.DataSource, DataTable).Rows(e.RowIndex)("tenmauin")

        ' Called with tab 1; the first returned row gives makk_kho and the loaidichvu list.
        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("setmacdinhmauintonghoptralai", msg, "tenmauin", SqlDbType.NVarChar, TenMauIn, "tab", SqlDbType.Int, 1)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            cbbKho.SelectedValue = dt.Rows(0)("makk_kho")
            ' Example: "1,3" makes rows with maloaidichvu 1 or 3 get chon = 1 and all others 0. If
            ' the first item is empty, every row ends with 0.
            Dim sLoaiDichVu() As String = dt.Rows(0)("loaidichvu").ToString().Split(",")
            For Each de As DataRow In CType(dtgKhoan.DataSource, DataTable).Rows
                For i As Integer = 0 To sLoaiDichVu.Count - 1
                    ' Resetting to 0 on every pass is harmless, because Exit For stops right after
                    ' a match; a row therefore ends at 1 exactly when some list item equals its
                    ' code.
                    de("chon") = 0
                    If Not IsNullOrEmpty(sLoaiDichVu(0)) AndAlso de("maloaidichvu") = sLoaiDichVu(i) Then
                        de("chon") = 1
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fetches the unapproved return slips for a department (makk), or for all departments when
    ''' makk is DBNull, filtered by the form's warehouse, treatment unit and date range.
    ''' </summary>
    Private Sub loadPhieuTraLai(ByVal makk As Object)
        Dim sTachQuyen As String = ""
        ' sTachQuyen starts empty and gets a leading comma before each id, for example ",5,7". It
        ' is filled only for non-admin users when approving with per-warehouse separation on.
        If DuocDuyet = True Then
            If bTachTheoKho = True AndAlso IsAdmin() = False Then
                Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmkktheoquyen", msg, "inguoidungid", SqlDbType.Int, If(IsAdmin(), DBNull.Value, iMaNguoiDung_), "maloaikk", SqlDbType.NVarChar, "1")
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    For Each dk As DataRow In dt.Rows
                        sTachQuyen = sTachQuyen & "," & dk("makk")
                    Next
                End If
            End If
        End If

        ' A DBNull txtdieutridn.Tag is sent as 0.
        dtPhieuTraLai = duLieuLamViec_.StoredToDatatable("[spgettralaichuaduyet]", msg,
                                                     "makk", SqlDbType.Int, makk,
                                                     "makkxuat", SqlDbType.NVarChar, cbokhoxuat.SelectedValue,
                                                     "madonnguyen", SqlDbType.Int, If(IsDBNull(txtdieutridn.Tag), 0, txtdieutridn.Tag),
                                                     "makkquyen", SqlDbType.NVarChar, sTachQuyen,
                                                     "tungay", SqlDbType.DateTime, txtTuNgay.Value,
                                                     "denngay", SqlDbType.DateTime, txtDenNgay.Value)

        ' A Nothing result stops here with message 71400, and the grid keeps its previous data.
        If IsNothing(dtPhieuTraLai) Then
            Hien(71400, msg)
            Exit Sub
        End If

        dtgPhieuTraLai.AutoGenerateColumns = False
        dtgPhieuTraLai.DataSource = dtPhieuTraLai
        ' The department-name column is only needed when no single department is chosen, because
        ' the list then mixes departments.
        If IsDBNull(cbbKhoa.SelectedValue) Then
            atenkk.Visible = True
        Else
            atenkk.Visible = False
        End If
        ' With no slips, RowEnter will not fire, so the item lines of the last slip are cleared by
        ' hand.
        If dtPhieuTraLai.DefaultView.Count = 0 Then
            If dtthuocVatTu IsNot Nothing Then dtthuocVatTu.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the current slip id in matralaiID and refreshes its item lines.
    ''' </summary>
    Private Sub dtgPhieuTraLai_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgPhieuTraLai.RowEnter
        matralaiID = dtgPhieuTraLai.Rows(e.RowIndex).Cells(matralai.Name).Value
        loadThuoc(matralaiID)
    End Sub

    Private Sub loadThuoc(ByVal matralaiID As Integer)
        dtthuocVatTu = duLieuLamViec_.StoredToDatatable("getThuocTraLaictchuaduyet", msg, "matralai", SqlDbType.Int, matralaiID)
        dtgThuocVatTu.AutoGenerateColumns = False
        dtgThuocVatTu.DataSource = dtthuocVatTu
        If dtthuocVatTu IsNot Nothing AndAlso dtthuocVatTu.Rows.Count > 0 Then
            ' The total is the sum of the thanhtien column over all loaded lines; an empty or
            ' failed load blanks the box.
            txtThanhTien.Text = FormatNumber(dtthuocVatTu.Compute("SUM(thanhtien)", ""), -1, 0, False)
        Else
            txtThanhTien.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Filters the already-loaded table of the active tab in memory, without going back to the
    ''' database.
    ''' </summary>
    Private Sub timKiemNgay()
        If TabTongHop.SelectedTab Is TabPageDaTongHop Then
            If dtTongPhieuTra Is Nothing Then Exit Sub
            ' On the consolidated tab the end date is exclusive (ngaylap < denngay).
            dtTongPhieuTra.DefaultView.RowFilter = "ngaylap >= '" & txtTuNgay.Value & "' and ngaylap < '" & txtDenNgay.Value & "'"
            dtTongPhieuTra.DefaultView.RowFilter = "ngaylap >= '" & txtTuNgay.Value & "' and ngaylap < '" & txtDenNgay.Value & "'"
            bTimKiem = True
        End If
        If TabTongHop.SelectedTab Is TabPageChuaTongHop Then
            If dtPhieuTraLai Is Nothing Then Exit Sub
            ' On the pending tab both ends are inclusive.
            dtPhieuTraLai.DefaultView.RowFilter = "ngay >= '" & txtTuNgay.Value & "' and ngay <= '" & txtDenNgay.Value & "'"
            dtPhieuTraLai.DefaultView.RowFilter = "ngay >= '" & txtTuNgay.Value & "' and ngay <= '" & txtDenNgay.Value & "'"
            bTimKiem = True
        End If

    End Sub

    Private Sub txtTuNgay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTuNgay.ValueChanged,
     txtDenNgay.ValueChanged
        ' Date edits made while the form is loading are ignored.
        If DangNapForm = True Then Exit Sub
        LocKhoaKho()
    End Sub

    ''' <summary>
    ''' Returns True when kiemtrangayduyet reports a problem for the given id string and date. In
    ''' that case the returned text, up to 8000 characters, is shown with message 90523.
    ''' </summary>
    Private Function kiemTraNgayTongHop(ByVal chuoi As String, ByVal ngay As DateTime) As Boolean
        Dim so As Object = duLieuLamViec_.StoredExecReturn("kiemtrangayduyet", msg, New String() {"output", "8000"},
                                                           "chuoi", SqlDbType.NVarChar, chuoi,
                                                           "ngay", SqlDbType.DateTime, ngay,
                                                           "output", SqlDbType.NVarChar, "")
        If Not IsDBNull(so(0)) AndAlso so(0) <> "" Then
            Hien(90523, so(0))
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sends the slip ids in chuoi for consolidation, grouped by codes 12, 13 and 14 as set by
    ''' bTongHopTheoDieuKien.
    ''' </summary>
    Private Sub TachTheoLoaiDK(ByVal chuoi As String, ByVal ct As Integer)
        Dim chon1, chon2, chon3 As String
        chon1 = ""
        chon2 = ""
        chon3 = ""
        ' Mode 1 puts 12 alone and 13 with 14, mode 2 groups 12 with 14, mode 3 groups 12 with 13,
        ' and mode 4 gives each code its own group. Any other value leaves all three strings
        ' empty.
        If bTongHopTheoDieuKien = 1 Then
            chon1 = "12"
            chon2 = "13,14"
        ElseIf bTongHopTheoDieuKien = 2 Then
            chon1 = "12,14"
            chon2 = "13"
        ElseIf bTongHopTheoDieuKien = 3 Then
            chon1 = "12,13"
            chon2 = "14"
        ElseIf bTongHopTheoDieuKien = 4 Then
            chon1 = "12"
            chon2 = "13"
            chon3 = "14"
        End If
        ' msg is cleared so text left from an earlier call is not mistaken for this call's result.
        msg = ""


        If duLieuLamViec_.StoredExec("inserttralaithDieuKien", msg,
                                     "matralai", SqlDbType.NVarChar, chuoi,
                                  "ngaylap", SqlDbType.DateTime, txtNgayTongHop.Text,
                                  "nguoitonghop", SqlDbType.Int, txtNguoiTongHop.Tag,
                                  "ct", SqlDbType.Int, ct,
                                  "chuoitach1", SqlDbType.NVarChar, chon1,
                                  "chuoitach2", SqlDbType.NVarChar, chon2,
                                  "chuoitach3", SqlDbType.NVarChar, chon3) Then
            ' bTatThongBao suppresses only the success message; the user log entry is still
            ' written.
            If bTatThongBao = False Then Hien(90529, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            LuuVetNguoiDung(DuLieuLV.DaSua, "Tổng hợp trả lại Mã phiếu =" & chuoi, "Tổng hợp trả lại", 0, "")
            'Thành công
            loadPhieuTraLai(cbbKhoa.SelectedValue)
            ' After the pending list is reloaded for the current department, an empty result also
            ' clears the item lines.
            If dtgPhieuTraLai.Rows.Count = 0 Then
                If dtthuocVatTu IsNot Nothing Then dtthuocVatTu.Clear()
            End If
            ' On success the user is moved to the consolidated tab; on failure nothing after the
            ' call runs.
            TabTongHop.SelectedTab = TabPageDaTongHop
        End If
    End Sub

    ''' <summary>
    ''' Prepares the form's defaults and returns False only when the warehouse/department catalogue
    ''' cannot be loaded. Load then closes the form.
    ''' </summary>
    Public Function loadForm() As Boolean
        Dim tgianhientai_ As Date
        Dim dtLoc, dtkkCLone As DataTable, drw As DataRow, drr() As DataRow, stest As String, tgian As DateTime
        If DuocDuyet Then
            btnDuyetThuocVatTu.Visible = True
            btnHuyDuyet.Visible = True
        Else
            btnDuyetThuocVatTu.Visible = False
            btnHuyDuyet.Visible = False
        End If

        txtNgayTongHop.Value = ModLinhHel.Now_
        tgianhientai_ = ModLinhHel.Now_
        ' Example: on 15 March, AddDays(-15 + 1) gives 1 March 00:00.
        txtTuNgay.Value = CDate(tgianhientai_.AddDays(-ModLinhHel.Now_.Day + 1).ToString("dd/MM/yyyy") & " 00:00")
        tgian = ModLinhHel.Now_.AddMonths(1)
        ' Example: on 15 March, AddMonths(1) is 15 April and AddDays(-15) is 31 March, which
        ' becomes 23:59 on the last day of the month.
        tgianhientai_ = tgian.AddDays(-tgian.Day)
        txtDenNgay.Value = CDate(tgianhientai_.ToString("dd/MM/yyyy") & " 23:59")

        dtgChiTietThuocTH.MultiSelect = True


        dtdmkk_ = duLieuLamViec_.StoredToDatatable("[spgetdmkk]", msg)
        If IsNothing(dtdmkk_) Then
            ThongBao.Hien(msg)
            Return False
        End If
        ' maloaikk = 1 marks warehouses, so makkxuat lists warehouses only, with no blank entry.
        dtLoc = dtdmkk_.Copy
        dtLoc.DefaultView.RowFilter = "maloaikk = 1"

        makkxuat.ValueMember = "makk"
        makkxuat.DisplayMember = "tenkk"
        makkxuat.DataSource = dtLoc.DefaultView.ToTable
        btnHuyDuyet.Enabled = False

        ' Clone copies only the schema. The first row added is a placeholder with null makk and
        ' the text of message 90670, and Merge then appends the real catalogue after it.
        dtkkCLone = dtdmkk_.Clone
        drw = dtkkCLone.NewRow
        drw.Item("chon") = False
        drw.Item("makk") = DBNull.Value
        drw.Item("maloaikk") = 2
        drw.Item("tenkk") = ModQuavoVia.layChuoiThongBao(90670)
        dtkkCLone.Rows.Add(drw)
        dtkkCLone.Merge(dtdmkk_)

        ' maloaikk = 2 marks departments, so this view holds the placeholder followed by all
        ' departments.
        dtLoc = dtkkCLone.Copy
        dtLoc.DefaultView.RowFilter = "maloaikk = 2"

        cbbKhoa.ValueMember = "makk"
        cbbKhoa.DisplayMember = "tenkk"
        ' Each combo gets its own Copy, so later changes to dtLoc do not alter lists already
        ' bound.
        cbbKhoa.DataSource = dtLoc.DefaultView.ToTable.Copy
        ' Approvers start on the placeholder, meaning all departments. Other users get
        ' sMakkWorking when numeric, else the ini-saved department, else the placeholder.
        If DuocDuyet Then
            cbbKhoa.SelectedValue = DBNull.Value
        Else
            Dim oCon = sMakkWorking
            If Not IsNumeric(oCon.ToString) Then
                oCon = mIni_.ReadString("cbbKhoa", "", Me.Name)
                If IsNumeric(oCon) Then
                    cbbKhoa.SelectedValue = oCon
                Else
                    cbbKhoa.SelectedValue = DBNull.Value
                End If
            Else
                cbbKhoa.SelectedValue = oCon
            End If
        End If


        cbbKhoaTra.DisplayMember = "tenkk"
        cbbKhoaTra.ValueMember = "makk"
        cbbKhoaTra.DataSource = dtLoc.DefaultView.ToTable.Copy
        ' cbbKhoaTra takes sMakkWorking without a numeric check, and an empty value selects the
        ' placeholder.
        cbbKhoaTra.SelectedValue = If(sMakkWorking <> "", sMakkWorking, DBNull.Value)
        drr = dtLoc.Select("makk IS NULL")
        ' The placeholder is moved to type 1 so the warehouse combos below also start with it. The
        ' department combos are unaffected because they were bound to copies.
        If drr.Length > 0 Then drr(0)("maloaikk") = 1
        dtLoc.DefaultView.RowFilter = "maloaikk = 1"

        cbbKho.DisplayMember = "tenkk"
        cbbKho.ValueMember = "makk"
        cbbKho.DataSource = dtLoc.DefaultView.ToTable.Copy

        ' The source-warehouse filter starts on the placeholder, and loadPhieuTraLai passes this
        ' value as makkxuat.
        With cbokhoxuat
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            .DataSource = dtLoc.DefaultView.ToTable.Copy
            .SelectedValue = DBNull.Value
        End With

        ' The multi-select list uses the full catalogue without the placeholder, and its saved
        ' choice is restored from the ini file; with none saved, all entries are selected.
        With multichonkho
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            .DataSource = dtdmkk_.Copy
        End With

        stest = mIni_.ReadString(Me.Name & multichonkho.Name, "", Me.Name)
        If String.IsNullOrEmpty(stest) Then
            multichonkho.SelectAll()
        Else
            multichonkho.SelectedString = stest
        End If

        Return True
    End Function
End Class
