' Loads treatment-order rows for this form, handles the settings popups, and sends the chosen rows
' to the save routine for the current mode. NapDuLieu fills oDtPH_ (master list for dgvDS) and,
' outside QuariMex mode, oDtCT_ (detail list for dgvCT) from stored procedures. The user ticks the
' "chon" flag on detail rows, either for all rows or for one mahh group at a time. btnLuu_Click
' then dispatches on iKieuChon_. The flag bDangNap_ is raised while grids are rebound, so the
' handlers that check it do nothing during loading. Label-style text settings go to mIni_ under
' keys prefixed by sNgonNgu_, and the order table in dgvTL is saved back through CNDatatable.
Imports LrSystemCore
Imports System.Text.RegularExpressions

Partial Public Class frmPhieuDieuTriChon
    Inherits System.Windows.Forms.Form

#Region " Events "
    ''' <summary>
    ''' Level-0 groups are headed by the first content row's makhoan and tenkhoan, and deeper levels
    ''' by mahh and tenhh. For example, makhoan 5 with tenkhoan "Noi" shows as "5-Noi".
    ''' </summary>
    Private Sub oGridGrouper_GroupDisplayedTextNeeded(ByVal sender As Object, ByVal e As LrSystemCore.GridGroupTextNeededEventArgs) Handles oGridGrouper.GroupDisplayedTextNeeded
        If e.GridGroup.GroupLevel = 0 Then
            e.Text = e.GridGroup.FirstContentRow("makhoan").ToString() & "-" & e.GridGroup.FirstContentRow("tenkhoan").ToString()
        Else
            e.Text = e.GridGroup.FirstContentRow("mahh").ToString() & "-" & e.GridGroup.FirstContentRow("tenhh").ToString()
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause; DatSuKien attaches it to the popup text boxes at run
    ''' time. The key is sNgonNgu_ plus the control name, so each language keeps its own value, and
    ''' NapThietLap reads the same key back. Nothing is written while loading or when the text is
    ''' unmodified.
    ''' </summary>
    Private Sub txtThietLap_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        If bDangNap_ OrElse Not sender.Modified Then Exit Sub
        mIni_.WriteString(sNgonNgu_ & sender.Name, Me.Name, Nothing) = MaHoa(sender.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
    End Sub

#Region " btnThietLapND "
    Private Sub btnThietLapND_PopupPreProcessCmdKey(ByVal sender As Object, ByVal e As LrSystemCore.ProcessCmdKeyEventArgs) Handles btnThietLapND.PopupPreProcessCmdKey
        ' The low 16 bits of WParam carry the key code of the message.
        Dim oKey As Keys = CType(e.Msg.WParam.ToInt32() And 65535, Keys)
        ' The test is equality with Keys.Control, so Ctrl+F12 matches but Ctrl+Shift+F12 does not.
        ' The format key is the form name, an underscore and the grid name.
        If Control.ModifierKeys = Keys.Control AndAlso oKey = Keys.F12 Then
            ModJalnolioCom.CapNhatDinhDang(dgvTL, oDtTL_, Me.Name & "_" & dgvTL.Name, sDinhDangTL_, 0UI, "dgvc", True)
            e.Handled = True
        End If
    End Sub

    Private Sub dgvTL_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvTL.RowValidating
        ' The event starts cancelled, so an early exit keeps the user in the row. The cancel is
        ' lifted only when ChuaNhapOLuoi returns False for the "tieude" column.
        e.Cancel = True
        If ChuaNhapOLuoi(dgvTL, e.RowIndex, "tieude", 51040, "", "dgvc", True) Then Exit Sub
        e.Cancel = False
    End Sub

    Private Sub dgvTL_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTL.RowValidated
        Dim sMsg As String = ""
        ' DBNull fields get an empty string or 0 before saving, so the stored row never carries
        ' nulls in these three columns.
        With CType(dgvTL.CurrentRow.DataBoundItem, DataRowView).Row
            If IsDBNull(.Item("noidauchitiet")) Then .Item("noidauchitiet") = ""
            If IsDBNull(.Item("tachngaychitiet")) Then .Item("tachngaychitiet") = ""
            If IsDBNull(.Item("sapxep")) Then .Item("sapxep") = 0
        End With
        ' On failure, RejectChanges undoes every pending change in oDtTL_, not only the current
        ' row.
        If Not duLieuLamViec_.CNDatatable(oDtTL_, "thutuphieudieutri", sMsg, True) Then
            ThongBao.Hien(51002, sMsg)
            oDtTL_.RejectChanges()
        End If
    End Sub
#End Region

#Region " btnThietLap "
    ''' <summary>
    ''' Five dialogs run in a fixed order: tân dược, thuốc thang, chế phẩm, thủ thuật and dịch vụ.
    ''' The codes picked in each step are removed from the list offered in the next step, so one
    ''' maloaidichvu cannot land in two categories. Cancelling any of the first four ends the chain,
    ''' but the earlier picks have already been saved with SetRegedit.
    ''' </summary>
    Private Sub btnThietLap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThietLap.Click
        If Not IsAdmin() Then ThongBao.Hien(51009, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub

        Dim sMsg As String = ""
        Dim oDtLoaiDV As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmloaidichvu", sMsg)
        If oDtLoaiDV Is Nothing OrElse sMsg <> "" Then ThongBao.Hien(52453, sMsg) : Exit Sub

        Dim oTs As New frmNhapGiaTri("Danh mục tân dược", 0, "Chọn:", sDMTanDuoc_, oDtLoaiDV, "maloaidichvu,tenloaidichvu,chon", "", Nothing, False, False, "PhieuDieuTriChonDMTanDuoc", "●", True) With {.Width = 300}
        If oTs.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sDMTanDuoc_ = oTs.GiaTri.ToString
            SetRegedit(Section, "DMTanDuoc", sDMTanDuoc_)
            ' GiaTri is pasted into the NOT IN list, so it must be a comma-separated list of codes
            ' valid in a DataView expression. For example, "1,3" keeps only the rows whose
            ' maloaidichvu is neither 1 nor 3. The filter is skipped when nothing was picked, so
            ' the next dialog still sees every remaining row.
            If sDMTanDuoc_ <> "" Then oDtLoaiDV = New DataView(oDtLoaiDV, "maloaidichvu NOT IN (" & sDMTanDuoc_ & ")", "", DataViewRowState.CurrentRows).ToTable
        Else
            Exit Sub
        End If

        oTs = New frmNhapGiaTri("Danh mục thuốc thang", 0, "Chọn:", sDMThuocThang_, oDtLoaiDV, "maloaidichvu,tenloaidichvu,chon", "", Nothing, False, False, "PhieuDieuTriChonDMThuocThang", "●", True) With {.Width = 300}
        If oTs.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sDMThuocThang_ = oTs.GiaTri.ToString
            SetRegedit(Section, "DMThuocThang", sDMThuocThang_)
            If sDMThuocThang_ <> "" Then oDtLoaiDV = New DataView(oDtLoaiDV, "maloaidichvu NOT IN (" & sDMThuocThang_ & ")", "", DataViewRowState.CurrentRows).ToTable
        Else
            Exit Sub
        End If

        oTs = New frmNhapGiaTri("Danh mục chế phẩm", 0, "Chọn:", sDMChePham_, oDtLoaiDV, "maloaidichvu,tenloaidichvu,chon", "", Nothing, False, False, "PhieuDieuTriChonDMChePham", "●", True) With {.Width = 300}
        If oTs.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sDMChePham_ = oTs.GiaTri.ToString
            SetRegedit(Section, "DMChePham", sDMChePham_)
            If sDMChePham_ <> "" Then oDtLoaiDV = New DataView(oDtLoaiDV, "maloaidichvu NOT IN (" & sDMChePham_ & ")", "", DataViewRowState.CurrentRows).ToTable
        Else
            Exit Sub
        End If

        oTs = New frmNhapGiaTri("Danh mục thủ thuật", 0, "Chọn:", sDMThuThuat_, oDtLoaiDV, "maloaidichvu,tenloaidichvu,chon", "", Nothing, False, False, "PhieuDieuTriChonDMThuThuat", "●", True) With {.Width = 300}
        If oTs.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sDMThuThuat_ = oTs.GiaTri.ToString
            SetRegedit(Section, "DMThuThuat", sDMThuThuat_)
            If sDMThuThuat_ <> "" Then oDtLoaiDV = New DataView(oDtLoaiDV, "maloaidichvu NOT IN (" & sDMThuThuat_ & ")", "", DataViewRowState.CurrentRows).ToTable
        Else
            Exit Sub
        End If

        ' This is the last step, so no filtering follows, and cancelling here changes nothing.
        oTs = New frmNhapGiaTri("Danh mục dịch vụ", 0, "Chọn:", sDMDichVu_, oDtLoaiDV, "maloaidichvu,tenloaidichvu,chon", "", Nothing, False, False, "PhieuDieuTriChonDMDichVu", "●", True) With {.Width = 300}
        If oTs.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sDMDichVu_ = oTs.GiaTri.ToString
            SetRegedit(Section, "DMDichVu", sDMDichVu_)
        End If
    End Sub
#End Region

#Region " dgvCT "
    ''' <summary>
    ''' A double-click on the header cell of the "dgvcchon" column (RowIndex -1) toggles every
    ''' visible detail row. Double-clicks on body cells do nothing here.
    ''' </summary>
    Private Sub dgvCT_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCT.CellDoubleClick
        Dim iChon As Integer
        If bDangNap_ OrElse e.ColumnIndex < 0 OrElse dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        If dgvCT.Columns(e.ColumnIndex).Name <> "dgvcchon" Then Exit Sub
        If e.RowIndex = -1 Then
            iChon = -2
            ' The loop walks DefaultView, so only rows that pass the current RowFilter change.
            ' Rows with an empty mathanhtoanct are skipped.
            For Each r As DataRowView In oDtCT_.DefaultView
                If r.Row.Item("mathanhtoanct").ToString = "" Then Continue For
                ' -2 marks "not decided yet", and the first eligible row decides for all the
                ' others. -Not turns the Boolean into 0 or 1: a first row with chon True gives 0,
                ' and one with chon False gives 1. Every row then takes the opposite of the first
                ' row's old state.
                If iChon = -2 Then iChon = -Not ValBoolean(r.Row.Item("chon"))
                r.Row.Item("chon") = iChon
            Next
        End If
    End Sub

    Private Sub dgvCT_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCT.CellClick
        Dim iChon As Integer
        If bDangNap_ OrElse e.ColumnIndex < 0 OrElse e.RowIndex = -1 OrElse dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        If dgvCT.Columns(e.ColumnIndex).Name <> "dgvcchon" Then Exit Sub
        Dim oRow As DataRow = CType(dgvCT.CurrentRow.DataBoundItem, DataRowView).Row
        ' Only a click on a group header row toggles anything. A click on an ordinary row's chon
        ' cell is left to the grid's default behaviour.
        If oGridGrouper.IsGroupHeader(oRow) = False Then Exit Sub
        iChon = -2
        ' The mahh value is inserted without quotes, so it must be numeric for the expression to
        ' parse. Select reads the whole table, so rows hidden by the view's filter also change.
        ' The same first-row rule as the double-click sets 0 or 1 for the group.
        For Each r1 As DataRow In oDtCT_.Select("mahh = " & oRow.Item("mahh"))
            If r1.Item("mathanhtoanct").ToString = "" Then Continue For
            If iChon = -2 Then iChon = -Not ValBoolean(r1.Item("chon"))
            r1.Item("chon") = iChon
        Next
        ' The header row ends with chon True, whatever value its members received.
        oRow.Item("chon") = True
    End Sub
#End Region

#Region " btnTaiLai "
    Private Sub btnTaiLai_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaiLai.Click
        NapDuLieu()
    End Sub
#End Region

#Region " btnLuu "
    ''' <summary>
    ''' One handler serves both buttons, and bChen_ records which one was pressed. At least one
    ''' oDtPH_ row must have chon = 1. Modes other than the three listed do nothing.
    ''' </summary>
    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGhiDe.Click, btnChen.Click
        If oDtPH_ Is Nothing OrElse oDtPH_.Rows.Count = 0 OrElse oDtPH_.Select("chon = 1").Length = 0 Then ThongBao.Hien(52454, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : Exit Sub
        bChen_ = sender Is btnChen
        Select Case iKieuChon_
            Case KieuChonPhieuDieuTri.QuariMex
                LayQuariMex()
            Case KieuChonPhieuDieuTri.YLenh
                LayYLenh()
            Case KieuChonPhieuDieuTri.KetQuaCLS
                LayKetQuaCLS()
        End Select
    End Sub
#End Region

#Region " btnThoat "
    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#End Region

#Region " Sub,Function "
    Private Sub NutBam(Optional ByVal sThietLap As String = "113")
        ' The regex removes every allowed digit, so any leftover character means bad input. For
        ' example, "153" leaves "5" and the method exits without moving any button.
        If sThietLap.Length <> 3 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub
        Dim iTop As Integer = 0
        ' All three placements start from btnThoat's current Y with a gap of 3. Positions are
        ' assigned in the order Thoat, GhiDe, Chen, read from the third, second and first digit.
        Dim iY As Integer = btnThoat.Location.Y
        Dim iKC As Integer = 3
        DinhViNutBam(sThietLap.Chars(2), btnThoat, iTop, iY, iKC, True)
        DinhViNutBam(sThietLap.Chars(1), btnGhiDe, iTop, iY, iKC, True)
        DinhViNutBam(sThietLap.Chars(0), btnChen, iTop, iY, iKC, True)
    End Sub
#End Region

#Region " Load Form "
    Private Sub DatInMo()
        ' Each text box is paired with the label of the same suffix, so text boxes and labels must
        ' be renamed together.
        Win32.HienInMo(txtMach, lblMach.Text)
        Win32.HienInMo(txtMachDV, lblMachDV.Text)
        Win32.HienInMo(txtNhietDo, lblNhietDo.Text)
        Win32.HienInMo(txtNhietDoDV, lblNhietDoDV.Text)
        Win32.HienInMo(txtHuyetAp, lblHuyetAp.Text)
        Win32.HienInMo(txtHuyetApDV, lblHuyetApDV.Text)
        Win32.HienInMo(txtChieuCao, lblChieuCao.Text)
        Win32.HienInMo(txtChieuCaoDV, lblChieuCaoDV.Text)
        Win32.HienInMo(txtCanNang, lblCanNang.Text)
        Win32.HienInMo(txtCanNangDV, lblCanNangDV.Text)
        Win32.HienInMo(txtNhipTho, lblNhipTho.Text)
        Win32.HienInMo(txtNhipThoDV, lblNhipThoDV.Text)
        Win32.HienInMo(txtBMI, lblBMI.Text)
        Win32.HienInMo(txtBMIDV, lblBMIDV.Text)
        Win32.HienInMo(txtYLenhTu, lblYLenhTu.Text)
        Win32.HienInMo(txtSoThangDongY, lblSoThangDongY.Text)
    End Sub

    Private Sub DatSuKien()
        ' Only direct children of the popup panel are visited. Because the type test is an exact
        ' match, TextBox subclasses are skipped. Each call adds the handler again, so a second
        ' call would make every validation write twice.
        For Each c As Control In btnThietLapND.ExPanel.Controls
            If c.GetType Is GetType(TextBox) Then
                With CType(c, TextBox)
                    AddHandler .Validated, AddressOf txtThietLap_Validated
                End With
            End If
        Next
    End Sub

    Private Sub NapThietLap()
        ' The default passed to ReadString is the label text run through MaHoa with the same
        ' arguments the Validated handler uses. A missing entry therefore goes through GiaiMa like
        ' a stored one.
        txtMach.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtMach.Name, MaHoa(lblMach.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtMachDV.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtMachDV.Name, MaHoa(lblMachDV.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtNhietDo.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtNhietDo.Name, MaHoa(lblNhietDo.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtNhietDoDV.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtNhietDoDV.Name, MaHoa(lblNhietDoDV.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtHuyetAp.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtHuyetAp.Name, MaHoa(lblHuyetAp.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtHuyetApDV.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtHuyetApDV.Name, MaHoa(lblHuyetApDV.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtChieuCao.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtChieuCao.Name, MaHoa(lblChieuCao.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtChieuCaoDV.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtChieuCaoDV.Name, MaHoa(lblChieuCaoDV.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtCanNang.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtCanNang.Name, MaHoa(lblCanNang.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtCanNangDV.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtCanNangDV.Name, MaHoa(lblCanNangDV.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtNhipTho.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtNhipTho.Name, MaHoa(lblNhipTho.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtNhipThoDV.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtNhipThoDV.Name, MaHoa(lblNhipThoDV.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtBMI.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtBMI.Name, MaHoa(lblBMI.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtBMIDV.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtBMIDV.Name, MaHoa(lblBMIDV.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtYLenhTu.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtYLenhTu.Name, MaHoa(lblYLenhTu.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)
        txtSoThangDongY.Text = GiaiMa(mIni_.ReadString(sNgonNgu_ & txtSoThangDongY.Name, MaHoa(lblSoThangDongY.Text, Me.Name, "{0}KEY_PLACEHOLDER", Nothing), Me.Name, Nothing), Me.Name, "{0}KEY_PLACEHOLDER", Nothing)

        Dim sMsg As String = ""
        ' The order table is loaded for the current language only. On failure the method exits
        ' before dgvTL is formatted or bound.
        oDtTL_ = duLieuLamViec_.StoredToDatatable("spgetthutuphieudieutri", sMsg, "ngonngu", SqlDbType.NVarChar, sNgonNgu_)
        If oDtTL_ Is Nothing OrElse sMsg <> "" Then ThongBao.Hien(51002, sMsg) : Exit Sub
        DinhDangLuoi(dgvTL, oDtTL_, sDinhDangTL_, 0UI, "dgvc", False, False, False)
        dgvTL.DataSource = oDtTL_
        dgvTL.GiaTriMacDinh(oDtTL_, "thutuphieudieutri")
    End Sub

    Private Sub NapDuLieu()
        Dim sMsg As String = ""
        Cursor = Cursors.WaitCursor
        Dim ds As DataSet
        If iKieuChon_ = KieuChonPhieuDieuTri.QuariMex Then
            ' When chkTatCaQuariMex is checked, DBNull is sent in place of both pelrimex. The order
            ' path always sends the pelrimex.
            ds = duLieuLamViec_.StoredToDataset("spgetquarimexchon", sMsg, "makcb", SqlDbType.NVarChar, sMaKcb_, _
                                                "makhambenh", SqlDbType.BigInt, If(chkTatCaQuariMex.Checked, DBNull.Value, ValNull(iMaKhamBenh_)), _
                                                "madieutri", SqlDbType.BigInt, If(chkTatCaQuariMex.Checked, DBNull.Value, ValNull(iMaDieuTri_)), _
                                                "tungay", SqlDbType.SmallDateTime, txtTuNgay.Value, _
                                                "denngay", SqlDbType.SmallDateTime, txtDenNgay.Value, _
                                                "maloaidichvu", SqlDbType.NVarChar, ucLoaiDichVu.LrChonGiaTri(False, ",", False, True))
        Else
            ' Outpatient CLS is requested when chkYLenhPhongKham is ticked in any mode. In
            ' KetQuaCLS mode only, ticking chkCLSNgoaiTru also requests it.
            Dim bCLSNgoaiTru As Boolean = chkYLenhPhongKham.Checked OrElse (chkCLSNgoaiTru.Checked AndAlso iKieuChon_ = KieuChonPhieuDieuTri.KetQuaCLS)
            ds = duLieuLamViec_.StoredToDataset("spgetylenhchon", sMsg, "makcb", SqlDbType.NVarChar, sMaKcb_, _
                                                "makhambenh", SqlDbType.BigInt, ValNull(iMaKhamBenh_), _
                                                "madieutri", SqlDbType.BigInt, ValNull(iMaDieuTri_), _
                                                "tungay", SqlDbType.SmallDateTime, txtTuNgay.Value, _
                                                "denngay", SqlDbType.SmallDateTime, txtDenNgay.Value, _
                                                "maloaidichvu", SqlDbType.NVarChar, ucLoaiDichVu.LrChonGiaTri(False, ",", False, True), _
                                                "donngoaivien", SqlDbType.Bit, chkDonNgoaiVien.Checked, _
                                                "chidichvu", SqlDbType.Bit, iKieuChon_ = KieuChonPhieuDieuTri.KetQuaCLS, _
                                                "clsngoaitru", SqlDbType.Bit, bCLSNgoaiTru, _
                                                "chon", SqlDbType.Bit, chkChonTatCa.Checked)
        End If
        Cursor = Cursors.Default
        ' Each mode reports failure with its own message number. On failure oDtPH_ and oDtCT_ keep
        ' their previous tables.
        If ds Is Nothing OrElse sMsg <> "" Then ThongBao.Hien(If(iKieuChon_ = KieuChonPhieuDieuTri.QuariMex, 52560, 52200), sMsg) : Exit Sub
        oDtPH_ = ds.Tables(0)
        ' QuariMex returns only the master table. The other modes also return detail rows as the
        ' second table.
        If iKieuChon_ <> KieuChonPhieuDieuTri.QuariMex Then
            oDtCT_ = ds.Tables(1)
            ' KetQuaCLS uses its own column layout for dgvCT, separate from the other modes.
            DinhDangLuoi(dgvCT, oDtCT_, If(iKieuChon_ = KieuChonPhieuDieuTri.KetQuaCLS, sDinhDangCLS_, sDinhDangCT_), 0UI, "dgvc", False, False, False)
            ' "1 = 2" matches no row, so dgvCT starts empty after every reload.
            oDtCT_.DefaultView.RowFilter = "1 = 2"
            dgvCT.DataSource = oDtCT_.DefaultView
            ' Rows within the grouped grid are ordered by thutu, then stt.
            oGridGrouper.Sort = "thutu,stt"
            oGridGrouper.GroupHeaderContentColumns = oGridGrouper.GroupHeaderContentColumns
            ' The chosen service types are stored only after a successful load, and never in
            ' QuariMex mode.
            mIni_.WriteString(ucLoaiDichVu.Name, Me.Name, Nothing) = ucLoaiDichVu.LrChonGiaTri(False, ",", False, True)
        End If

        ' While bDangNap_ is True, ticking chkTatCa and rebinding dgvDS cannot trigger work in the
        ' handlers that check the flag. The flag is cleared before focus moves to dgvDS.
        bDangNap_ = True
        chkTatCa.Checked = True
        DinhDangLuoi(dgvDS, oDtPH_, If(iKieuChon_ = KieuChonPhieuDieuTri.QuariMex, sDinhDangDB_, sDinhDangYL_), 0UI, "dgvc", False, False, False)
        dgvDS.DataSource = oDtPH_
        bDangNap_ = False
        Me.ActiveControl = dgvDS
    End Sub
#End Region

End Class
