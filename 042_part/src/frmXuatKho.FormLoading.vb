' Loads, refreshes, adds and closes the issue slips on this warehouse form. On Shown, dmLoad fills
' the catalogs, filter lists are bound to copies of them, saved selections are restored from
' mIni_, and the first list load runs. bIgnoreFlag_ is the shared switch that makes event handlers
' exit early; code raises it before changing controls itself and lowers it afterwards. Entering a
' list row sets oDrDortalorPhieu_, which FormClosing later hands to KhoaPhieu(False, ...), while
' btnThem_Click clears it and fills a new header from saved defaults.
Imports LrHelperCore.LanreNixHel
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModChung
Imports LrSystemCore.ModSystem
Imports LrSystemCore.Linh_ModPhanQuyen
Imports LrSystemCore.ModDMHT
Imports LrSystemCore.LrXML
Imports CommonComponents
Imports LrSystemCore.ModRegedit
Imports LrSystemCore.ModThietLap
Imports LrHelpersKySo
Imports LrSystemCore
Imports LrHelperCore.ModLinhHel

Partial Public Class frmXuatKho
    Inherits System.Windows.Forms.Form


    ' tách quyền giữa nhập và xuất: phiếu xuất cần có quyền xuất


#Region " Form loading and closing "

    ''' <summary>
    ''' If dmLoad fails, Close is queued through BeginInvoke so it runs after this handler returns
    ''' rather than inside Shown.
    ''' </summary>
    Private Sub frmNhapKho_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If dmLoad() = False Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If

        ' Kept True while the lists and status checkboxes are set, so their CheckedChanged events
        ' do not run btnLamTuoiDS_Click early; it is lowered just before the explicit first
        ' refresh.
        bIgnoreFlag_ = True

        ' Gan nguon du lieu
        With multichonkho
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            ' Each list is bound to its own Copy, so one control's binding does not share rows
            ' with the catalog table or with the other lists.
            .DataSource = dtDmkkkho_.Copy
        End With
        ' The saved selection is keyed by form name plus control name, in the form-name section,
        ' with an empty default.
        multichonkho.SelectedString = mIni_.ReadString(Me.Name & multichonkho.Name, "", Me.Name, Nothing)

        With multiloaidichvu
            .DisplayMember = "tenloaidichvu"
            .ValueMember = "maloaidichvu"
            .DataSource = dtDmloaidichvu_.Copy
        End With
        multiloaidichvu.SelectedString = mIni_.ReadString(Me.Name & multiloaidichvu.Name, "", Me.Name, Nothing)

        With multichondvg
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            .DataSource = dtDmkk_.Copy
        End With

        With multilocloaidichvu
            .DisplayMember = "tenloaidichvu"
            .ValueMember = "maloaidichvu"
            .DataSource = dtDmloaidichvu_.Copy
        End With

        With multichonbpn
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            .DataSource = dtDmkk_.Copy
        End With

        With multichonmahh
            .DisplayMember = "tenhh"
            .ValueMember = "mahh"
            .CodeMember = "maview"
            .CodeColumnWidth = 100
        End With
        ' The lookup table puts a Boolean column first, filled with False for every row added
        ' below.
        Dim tblmahh As New DataTable()
        Dim mycolmahh As DataColumn
        mycolmahh = New DataColumn("chon", System.Type.GetType("System.Boolean"))
        tblmahh.Columns.Add(mycolmahh)
        mycolmahh = New DataColumn("mahh", System.Type.GetType("System.Int32"))
        tblmahh.Columns.Add(mycolmahh)
        mycolmahh = New DataColumn("maview", System.Type.GetType("System.String"))
        tblmahh.Columns.Add(mycolmahh)
        mycolmahh = New DataColumn("tenhh", System.Type.GetType("System.String"))
        tblmahh.Columns.Add(mycolmahh)
        mycolmahh = New DataColumn("tendonvitinh", System.Type.GetType("System.String"))
        tblmahh.Columns.Add(mycolmahh)
        mycolmahh = New DataColumn("hamluong", System.Type.GetType("System.String"))
        tblmahh.Columns.Add(mycolmahh)
        mycolmahh = New DataColumn("maloaidichvu", System.Type.GetType("System.Int32"))
        tblmahh.Columns.Add(mycolmahh)

        ' Distinct compares all six projected fields, so only rows with identical values collapse;
        ' the same mahh with a different maloaidichvu stays as a separate row.
        Dim lstMaHH = (From r As DataRow In dtDmthuocvattu_.Copy.Rows
        Select mahh = r("mahh"), maview = r("maview"), tenhh = r("tenhh"), tendonvitinh = r("tendonvitinh"), hamluong = r("hamluong"), maloaidichvu = r("maloaidichvu") Distinct).ToArray

        For i = 0 To lstMaHH.Length - 1
            tblmahh.Rows.Add(New Object() {False, lstMaHH(i).mahh, lstMaHH(i).maview, lstMaHH(i).tenhh, lstMaHH(i).tendonvitinh, lstMaHH(i).hamluong, lstMaHH(i).maloaidichvu})
        Next
        multichonmahh.DataSource = tblmahh.Copy

        ' With both boxes checked, btnLamTuoiDS_Click passes DBNull, meaning no filter on approval
        ' state.
        chkChuaDuyet.Checked = True
        chkDaDuyet.Checked = True

        ' Lay dinh dang luoi (danh sach phieu, chi tiet phieu, thong tin thuoc dm)
        LayDinhDangLuoi(Me.Name & "_" & dgvDSPhieu.Name, sDinhDangDSPhieu_)
        LayDinhDangLuoi(Me.Name & "_" & dgvChiTietPhieu.Name, sDinhDangCTPhieu_)
        LayDinhDangLuoi(Me.Name & "_" & "Thuoc" & "_" & dgvLookUp.Name, sDinhDangLookUpThuoc_)

        GetDefChecked(chkhiendongiaban)
        ' Xuat anh mau mã TTYT
        If bXuatMauTTYT_ AndAlso oMaLoai_ Is Nothing Then panSoPhieuDTMau.Visible = True

        ' Only on the first load, while dtDSPhieu_ is still Nothing, are the date range and type
        ' filter defaulted.
        If IsNothing(dtDSPhieu_) Then
            ' Lần đầu tiên load
            Dim dt As Date = Now
            ucngaygioTuNgay.Value = CDate(String.Concat("01/", dt.Month, "/", dt.Year)).ToString("dd/MM/yyyy")
            ' The end date is the first of the month plus one month minus one day, so it lands on
            ' the month's true last day for 28 to 31 day months.
            ucngaygioDenNgay.Value = CDate(String.Concat("01/", dt.Month, "/", dt.Year)).AddMonths(1).AddDays(-1).ToString("dd/MM/yyyy")
            btnLuu.Enabled = False
            bIgnoreFlag_ = False

            If IsNothing(oMaLoai_) Then
                sMaLyDoLuu_ = CStr(GetRegedit(Me.Name, Me.Name & "LyDoXuatMacDinh"))
                If Not String.IsNullOrEmpty(sMaLyDoLuu_) Then
                    ' The registry codes become " maloai in (...)" when the filter is empty,
                    ' otherwise " and maloai in (...)" appended to the existing condition.
                    sMaLyDoLuu_ = If(String.IsNullOrEmpty(txtloaiphieu.LrDieuKienLoc), " maloai in (" & sMaLyDoLuu_ & ")", " and maloai in (" & sMaLyDoLuu_ & ")")
                    txtloaiphieu.LrDieuKienLoc &= sMaLyDoLuu_
                End If
            End If
            ' Called directly because bIgnoreFlag_ is now False, so the guard in
            ' btnLamTuoiDS_Click lets it run.
            btnLamTuoiDS_Click(Nothing, Nothing)
            bloaded = False
            ' Raises the width-changed handler for dgvctenhh once, so whatever it recalculates is
            ' applied after the first load.
            If Not IsNothing(dgvChiTietPhieu.Columns("dgvctenhh")) Then dgvChiTietPhieu_ColumnWidthChanged(dgvChiTietPhieu, New DataGridViewColumnEventArgs(dgvChiTietPhieu.Columns("dgvctenhh")))

        End If

        ' Ẩn nếu sử dụng ký số k bắt buộc
        If iSuDungKySo_ = 0 Then picKySo.Visible = False

        ' Tìm xem loại xuất nào cho phép quyền lấy giá
        If dtDmloaiphieu_.Select("xuatgiacapdo=1").Length > 0 Then bLayGiaXuat = True Else bLayGiaXuat = False


        bIgnoreFlag_ = False
    End Sub

    Private Sub txtKhoNhap_ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKhoNhap.ReadOnlyChanged
        ' A read-only warehouse box loses its filter; btnThem_Click rebuilds it when a slip is
        ' added.
        If txtKhoNhap.ReadOnly Then
            txtKhoNhap.LrDieuKienLoc = ""
        End If
    End Sub

    Private Sub frmNhapKho_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Đang sửa cương phiếu
        If bEditCP_ Then
            Select Case ThongBao.Hien(70202)
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                Case MsgBoxResult.Ok
                    Dim bIgnore = False
                    ' The same lanreNixChkFlag pair brackets the focus move, as in
                    ' dgvDSPhieu_RowEnter.
                    lanreNixChkFlag(bIgnore, bIgnoreFlag_)
                    btnLuu.Focus()
                    lanreNixChkFlag(bIgnore, bIgnoreFlag_)

                    Dim sMsgErr As String = ""
                    If LuuDortalorPhieu(sMsgErr) = False Then
                        e.Cancel = True
                    End If
                Case Else
                    bIgnoreFlag_ = True
                    e.Cancel = False
            End Select
        End If

        ' Vẫn giữ quyền lock phiếu không, cần mở khi thoát form thì đoạn code sau
        Dim sErrmsg As String = ""
        ' Only when closing is not already cancelled and a slip is current is its lock released;
        ' if KhoaPhieu fails, closing is cancelled.
        If Not e.Cancel AndAlso Not IsNothing(oDrDortalorPhieu_) AndAlso Not KhoaPhieu(False, oDrDortalorPhieu_, sErrmsg) Then
            e.Cancel = True
        End If

    End Sub
#End Region

#Region "Dortalor phieu - danh sach phieu"

    ''' <summary>
    ''' Makes the entered row the current slip, loads it, then shows its position. Entering the
    ''' third of 10 visible rows shows "(3/10)" in red; an empty view shows "(0/0)" in black.
    ''' </summary>
    Private Sub dgvDSPhieu_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDSPhieu.RowEnter
        Dim bIgnore = False
        oDrDortalorPhieu_ = CType(dgvDSPhieu.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

        lanreNixChkFlag(bIgnore, bIgnoreFlag_)
        NapThongTinPhieu(oDrDortalorPhieu_)

        Dim TongSoPhieu = dtDSPhieu_.DefaultView.Count
        If TongSoPhieu = 0 Then
            labdemds.Text = "(0/0)"
            ttThongTin.SetToolTip(labdemds, labdemds.Text)
            labdemds.ForeColor = Color.Black
        Else
            labdemds.Text = "(" & CStr(dgvDSPhieu.Rows(e.RowIndex).Index + 1) & "/" & TongSoPhieu & ")"
            ttThongTin.SetToolTip(labdemds, labdemds.Text)
            labdemds.ForeColor = Color.Red
        End If

        lanreNixChkFlag(bIgnore, bIgnoreFlag_)

    End Sub

    ''' <summary>
    ''' Shared by the refresh button, end-date validation and both status checkboxes.
    ''' </summary>
    Private Sub btnLamTuoiDS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLamTuoiDS.Click, ucngaygioDenNgay.Validated, chkDaDuyet.CheckedChanged, chkChuaDuyet.CheckedChanged

        If bIgnoreFlag_ Then Exit Sub

        ' Both boxes may not stay unchecked; they are rechecked with the flag raised, so the
        ' CheckedChanged events this causes exit at the guard.
        If chkChuaDuyet.Checked = False And chkDaDuyet.Checked = False Then
            bIgnoreFlag_ = True
            chkChuaDuyet.Checked = True
            chkDaDuyet.Checked = True
            bIgnoreFlag_ = False
        End If

        Dim oDaDuyet As Object
        ' VB converts True to -1, so "Checked = 0" is True only for an unchecked box. Only
        ' chkDaDuyet checked gives True, only chkChuaDuyet checked gives False, and both checked
        ' gives DBNull.
        oDaDuyet = If(chkChuaDuyet.Checked = chkDaDuyet.Checked, DBNull.Value, chkChuaDuyet.Checked = 0)


        Dim olydoc As Object = Nothing
        If Not IsNothing(oMaLoai_) Then
            olydoc = oMaLoai_(0)
        ElseIf Not String.IsNullOrEmpty(sMaLyDoLuu_) Then
            olydoc = sMaLyDoLuu_.Replace(" and maloai in (", "").Replace(")", "")
        End If
        ' Times 00:00 and 23:59 are appended so both end days are included; a fixed type is passed
        ' only when it is numeric. On failure message 70001 is shown and the close is queued.
        If Not DSPhieuLoad(bNhaThuoc_, Nothing, -1, If(Not IsNothing(oMaLoai_) AndAlso IsNumeric(oMaLoai_(0)), oMaLoai_(0), Nothing), ucngaygioTuNgay.Text & " 00:00", ucngaygioDenNgay.Text & " 23:59", oDaDuyet, sErrMsg_) Then
            ThongBao.Hien(70001, sErrMsg_)
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub

        End If

    End Sub

    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThem.Click

        If bIgnoreFlag_ OrElse bDangTimTheoPhieu_ Then Exit Sub

        ' check quyền khi thêm phiếu (tạo số phiếu nên cần lock để chống dụng phiếu)
        If bTachQuyenXuat Then
            ' bTachQuyenXuat selects the issue-specific right instead of the general import/export
            ' right.
            If Not CheckQuyen(LoaiQuyen.ThuongMai, Quyens.DuocNhapXuatPhieuXuat, ChucNang.TruyCapDuLieu) Then Exit Sub
        Else
            If Not CheckQuyen(LoaiQuyen.ThuongMai, Quyens.DuocNhapXuat, ChucNang.TruyCapDuLieu) Then Exit Sub
        End If

        ' The header panel is unlocked except for txtSoPhieu and txtloaiphieu; txtSoPhieu then
        ' stays read-only.
        lanreNixReadOnlyControl(False, panDortalorPhieu, txtSoPhieu, txtloaiphieu)
        txtSoPhieu.ReadOnly = True

        lanreNixReadOnlyControl(False, panbtn)
        btnThoat.Text = "Hủy (Esc)"

        ' Disabling the list stops RowEnter from swapping the current slip while a new one is
        ' typed.
        panDS.Enabled = False

        bIgnoreFlag_ = True

        lanreNixClearTextControl(panDortalorPhieu)

        If Not IsNothing(dtPhieuChiTiet_) Then dtPhieuChiTiet_.Clear()

        labStatus.Text = "Thêm phiếu mới..."

        bNew_ = True
        bEdit_ = True

        Dim dt As Date = Now
        ucdateNgayPhieu.Text = dt.ToString("dd/MM/yyyy HH:mm")


        oDrDortalorPhieu_ = Nothing
        ' A numeric fixed type is forced. Otherwise the type box is editable and defaults to the
        ' first row of its filtered view.
        If Not IsNothing(oMaLoai_) AndAlso IsNumeric(oMaLoai_(0)) Then
            txtloaiphieu.LrGiaTri = oMaLoai_(0)
        Else
            txtloaiphieu.ReadOnly = False
            If txtloaiphieu.LrDuLieu.DefaultView.Count > 0 Then txtloaiphieu.LrGiaTri = txtloaiphieu.LrDuLieu.DefaultView(0).Item("maloai")
        End If
        txtDonViGiao.LrGiaTri = mIni_.ReadString(Me.Name & txtDonViGiao.Name, "", Me.Name, Nothing)
        ' The value-changed handlers are called directly with the box's current record.
        txtDonViGiao_ValueChanged(txtDonViGiao, New LrTextBoxValueChangedEventArgs(txtDonViGiao.LrBanGhi))

        txtBoPhanNhan.LrGiaTri = mIni_.ReadString(Me.Name & txtBoPhanNhan.Name, "", Me.Name, Nothing)
        txtBoPhanNhan_ValueChanged(txtBoPhanNhan, New LrTextBoxValueChangedEventArgs(txtBoPhanNhan.LrBanGhi))

        GetDefCheckedMH(txtDiaDiem)

        txtDoiTuong.LrGiaTri = mIni_.ReadString(Me.Name & txtDoiTuong.Name, "", Me.Name, Nothing)

        ' lstMa holds the makk of every row with makktl = 20. Pharmacy mode keeps only those
        ' warehouses and other modes exclude them. For codes 7 and 9, " AND makk IN (7,9)" or "
        ' AND NOT makk IN (7,9)" is added.
        Dim lstMa = (From row In dtDmkksd_.Rows Let r = CType(row, DataRow) Where r("makktl") = 20 Select System.Convert.ToString(r("makk"))).ToArray
        If Not IsNothing(dtDmkksd_) Then
            If bNhaThuoc_ Then
                txtKhoNhap.LrDieuKienLoc = "khongsudung = 0 AND maloaikk IN (1,2,3,4,5)" & If(lstMa.Length > 0, " AND makk IN (" & Join(lstMa, ",") & ")", "")
            Else
                txtKhoNhap.LrDieuKienLoc = "khongsudung = 0 AND maloaikk IN (1,2,3,4,5)" & If(lstMa.Length > 0, " AND NOT makk IN (" & Join(lstMa, ",") & ")", "")
            End If
        End If
        txtKhoNhap.LrGiaTri = mIni_.ReadString(Me.Name & txtKhoNhap.Name, "", Me.Name, Nothing)

        ' The first header control with a non-empty Tag marks the slip as edited and enables
        ' saving; one match is enough.
        For Each c As Control In panDortalorPhieu.Controls
            If Not IsNothing(c.Tag) AndAlso Not String.IsNullOrEmpty(c.Tag.ToString) Then
                bEditCP_ = True
                btnLuu.Enabled = True

                Exit For
            End If
        Next

        ' Cleared again after the defaults are filled, so a new slip has no current row and
        ' FormClosing skips KhoaPhieu.
        oDrDortalorPhieu_ = Nothing

        txtDonViGiao.Focus()

        bIgnoreFlag_ = False

    End Sub

#End Region

End Class
