' Handles the control events of a vital-signs follow-up form: tab focus, blood-pressure colouring,
' digital signing with a chart redraw, applying a routine template, and inline editing of the
' dgvGC and dgvTD grids. Both grids share the bThemCT_ and bSuaCT_ flags. UserAddedRow sets the
' add flag and a dirty cell sets the edit flag. RowValidating checks input and rights, cancelling
' the row change unless every check passes. RowValidated then writes the row through an insert or
' update stored procedure and clears both flags. bDangNap_ and design mode silence most handlers,
' so loading data never triggers a save.
Imports System.ComponentModel
Imports LrComponents
Imports LrEnums.LrEnumChiSoSinhTon
Imports LrEnums.LrTrangThaiPhieu
Imports LrHelpersKySo
Imports LrHelpersNoiTru
Imports LrPhieuKham
Imports LrSystemCore
Imports LrSystemCore.ModCoreQuery

Imports System.Drawing.Drawing2D

Imports LrHelperCore
Imports LrHelperCore.ModWKySo
Imports LrHelperCore.ModBAHel
Imports LrEnums.LrEnumPhieu
Imports LrHelpersKySo.ModDungChung

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

#Region "Control Event"
    Private Sub tabNhapLieu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabNhapLieu.SelectedIndexChanged
        ' The tab is matched by its Name, so renaming a tab page changes nothing here as long as
        ' the Case compares against the same page's Name.
        Select Case tabNhapLieu.SelectedTab.Name
            Case tpChiSo.Name
                ActiveControl = txtHuyetAp
            Case tpChamSoc.Name
                ActiveControl = txtYThuc
            ' These two tabs give no focus and only re-run HienDieuKhien, the same call the grid
            ' scroll handlers make.
            Case tpTheoDoi.Name, tpGhiChu.Name
                HienDieuKhien()
        End Select
    End Sub
    Private Sub txtHuyetAp_TextChanged(sender As Object, e As EventArgs) Handles txtHuyetAp.TextChanged
        ' The partner box is reachable with Tab only while the blood-pressure box is empty; typing
        ' anything takes it out of the tab order.
        txtBoHuyetAp.TabStop = txtHuyetAp.Text = ""
        ' With the warning option off, the text colour is left as it was, and the same holds when
        ' the text has no "/" or either part is not numeric.
        If Not bCanhBaoChiSoSinhTon Then Exit Sub

        If txtHuyetAp.Text.Contains("/") Then
            Dim sArr() As String = txtHuyetAp.Text.Trim.Split("/"c)
            If sArr.Length > 1 Then
                If IsNumeric(sArr(0)) AndAlso IsNumeric(sArr(1)) Then
                    ' The split parts are strings compared with numbers through implicit
                    ' conversion. The order of the branches matters: 125/75 stays black, 125/85
                    ' and 135/70 turn red through the second branch, 145/70 turns red through the
                    ' third, and 110/70 falls through to black.
                    If (sArr(0) >= 120 AndAlso sArr(0) <= 129) AndAlso sArr(1) < 80 Then
                        Me.txtHuyetAp.ForeColor = Color.Black
                    ElseIf (sArr(0) >= 130 AndAlso sArr(0) <= 139) OrElse (sArr(1) >= 80 AndAlso sArr(1) <= 89) Then
                        Me.txtHuyetAp.ForeColor = Color.Red
                    ElseIf sArr(0) >= 140 OrElse sArr(1) >= 90 Then
                        Me.txtHuyetAp.ForeColor = Color.Red
                    Else
                        Me.txtHuyetAp.ForeColor = Color.Black
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub ptbKySo_Click(sender As Object, e As EventArgs) Handles ptbKySo.Click
        ' Signing is blocked while loading, adding or editing, so only a saved row is signed.
        If (bDangNap_ OrElse bThem_) OrElse bSua_ Then Exit Sub

        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim sSpKy As String = ""
        Dim drDS As DataRow = CType(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
        Dim drMauKySo As DataRow = KySoMauPhieuTL(KySoPhieu.PhieuTheoDoiChamSocChiSoSong)
        ' drDS is read from the bound row before this check; the earlier test on DataBoundItem is
        ' what actually guards the cast.
        If drDS Is Nothing Then Exit Sub

        ' The parameter array is built from the row using the key column named in the signing
        ' template; Nothing means the row cannot be signed and nothing further happens.
        Dim oSpThamSo() As Object = KySoKhoiTaoThamSo(drDS, drMauKySo("cotma").ToString)
        If oSpThamSo Is Nothing Then Exit Sub
        Dim oKey As New KySoKey(drMauKySo("spky").ToString, oSpThamSo)

        ' With only Ctrl held, a different signing call runs and only the row's daky value is
        ' updated. The signature icon and chart are not refreshed on that path.
        If ModifierKeys = Keys.Control Then
            KySoAiLam(KySoPhieu.PhieuTheoDoiChamSocChiSoSong, oKey, sSpKy)
            drDS("daky") = sSpKy
            drDS.AcceptChanges()
        Else
            If KySoXML(KySoPhieu.PhieuTheoDoiChamSocChiSoSong, ucHC.LrMaKCB, oKey, sSpKy) Then
                KySoTrangThai(ptbKySo, sSpKy)
                drDS("daky") = sSpKy
                'Đồng bộ chữ ký số để sau khi ký số thì load ngược lên chữ ký số
                drDS.AcceptChanges()
                ' After a successful signature, the list is reloaded and re-sorted to the signed
                ' record before the chart is redrawn.
                LayTheoDoi()
                SapXepNguon(drDS("matheodoi"))
                Dim iSoCot As Integer = GetSoCot(cboTLMauIn.SelectedValue)
                ' When the edited position lies beyond the first page of columns, the chart
                ' restarts at that position's page. With 7 columns per page, 20 rows and position
                ' 10, iTrang_ = 20\7 = 2 and iBatDau_ = 7*(9\7) = 7, and the label shows "2/3".
                If iViTriDangSua <> -1 AndAlso iViTriDangSua > iSoCot Then
                    iTrang_ = (oDtDS_.Rows.Count \ iSoCot)
                    iBatDau_ = iSoCot * ((iViTriDangSua - 1) \ iSoCot)

                    oBitmap_ = VeBieuDo(iBatDau_, oDtDS_, oDtTD_, True)

                    lblTrang.Text = $"{iBatDau_ \ iSoCot + 1}/{iTrang_ + 1}"
                Else
                    oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
                End If
            End If
        End If
    End Sub
    Private Sub cboTLMauIn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTLMauIn.SelectedIndexChanged
        If bDangNap_ Then Exit Sub
        ' A different print template can change the number of columns per page, so the chart is
        ' redrawn from its first column.
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub
    Private Sub cboThuongQuy_ValueChanged(sender As Object, e As LrComboBoxValueChangedEventArgs) Handles cboThuongQuy.ValueChanged
        ' A template is applied only while adding a new sheet; when editing or loading, choosing
        ' one changes nothing.
        If bDangNap_ OrElse cboThuongQuy.ReadOnly Then Exit Sub
        'Trường hợp sửa ko cho lấy
        If Not bThem_ Then Exit Sub

        Dim oDtDSTD As DataTable = oDtTD_.DefaultView.ToTable
        If oDtDSTD.Rows.Count > 0 Then
            ' Any pending follow-up rows from an earlier template choice are discarded before the
            ' new template's rows are appended.
            oDtTD_.RejectChanges()
        End If
        Dim oDrGoc As DataRow = cboThuongQuy.SelectedItem
        If oDrGoc IsNot Nothing Then
            txtTuVan.Text = oDrGoc("tuvan").ToString
            txtPhanCap.Text = oDrGoc("phancap").ToString
            txtnhandinh.Text = oDrGoc("nhandinh").ToString
            txtchamsocdieuduong.Text = oDrGoc("chamsocdieuduong").ToString
            txtxoaytro.Text = oDrGoc("xoaytro").ToString
            txtthuchienthuoc.Text = oDrGoc("thuchienthuoc").ToString
            txtthuchiencls.Text = oDrGoc("thuchiencls").ToString
            txttuvangdsk.Text = oDrGoc("tuvangdsk").ToString
            txtbangiao.Text = oDrGoc("bangiao").ToString
            txtGhiChu.Text = oDrGoc("ghichu").ToString

            Dim spCT As String = ""
            ' The code is formatted with the invariant culture so a decimal separator cannot break
            ' the SQL. A non-numeric code becomes NULL, and under standard NULL comparison the
            ' query then returns no rows.
            Dim sMaCNS As String = If(IsNumeric(oDrGoc("macns")), CDec(oDrGoc("macns")).ToString(System.Globalization.CultureInfo.InvariantCulture), "NULL")
            Dim dtCT As DataTable = duLieuLamViec_.LayBangDL("SELECT b1.macns, b1.maghichu, b1.manhomtheodoi, b2.tenghichu, ISNULL(b3.tennhomtheodoi,'') tennhomtheodoi, b1.ghichu
                                                                FROM dbo.cnsthuongquyct b1
	                                                                JOIN dbo.theodoicnsghichu b2 (NOLOCK)  ON b2.maghichu = b1.maghichu
	                                                                LEFT JOIN dbo.cnsdmnhomtheodoi b3 ON b3.manhomtheodoi = b1.manhomtheodoi
                                                                WHERE b1.macns =" & sMaCNS, spCT)

            If dtCT IsNot Nothing AndAlso dtCT.Rows.Count > 0 Then
                For Each drCN As DataRow In dtCT.Rows
                    ' Each template detail row is added through the view as a new pending row.
                    ' These rows are not saved here, since dgvTD_RowValidated skips saving while
                    ' bThem_ is set.
                    With oDtTD_.DefaultView.AddNew
                        .Item("maghichu") = drCN.Item("maghichu")
                        .Item("manhomtheodoi") = drCN.Item("manhomtheodoi")
                        .Item("ghichu") = drCN.Item("ghichu").ToString
                        .Item("tennhomtheodoi") = drCN.Item("tennhomtheodoi").ToString
                        .Item("tenghichu") = drCN.Item("tenghichu")
                        .EndEdit()
                    End With
                Next
            End If
        End If
    End Sub
    Private Sub dgvGC_ColumnHeadersDefaultCellStyleChanged(sender As Object, e As EventArgs) Handles dgvGC.ColumnHeadersDefaultCellStyleChanged
        ' The delete picture box takes the header's background colour so it blends into the header
        ' row it sits beside.
        ptbXoaGC.BackColor = dgvGC.ColumnHeadersDefaultCellStyle.BackColor
    End Sub
    '------------------------------------------------------------------------Xử lý bảng----------------------------------------------------------------------------
    Private Sub dgvGCTD_VScrollBarVisibleChanged(sender As Object, e As EventArgs) Handles dgvTD.VScrollBarVisibleChanged, dgvGC.VScrollBarVisibleChanged
        HienDieuKhien()
    End Sub
    Private Sub dgvGCTD_Scroll(sender As Object, e As ScrollEventArgs) Handles dgvTD.Scroll, dgvGC.Scroll
        ' Only horizontal scrolling re-runs HienDieuKhien; vertical scrolling is covered by the
        ' scrollbar-visibility handler.
        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then
            HienDieuKhien()
        End If
    End Sub
    '-------------------------------------------------------------------------Bảng Ghi chú------------------------------------------------------------------------
    Private Sub dgvGC_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles dgvGC.UserAddedRow
        ' RowCount = 0 is rejected so the flag is not set while the grid is being bound.
        If CheDoThietKe() OrElse bDangNap_ OrElse dgvGC.RowCount = 0 Then Exit Sub

        bThemCT_ = True
    End Sub
    Private Sub dgvGC_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvGC.CurrentCellDirtyStateChanged
        ' A dirty cell counts as an edit only when the row is not already a new row, so a new row
        ' is never sent to the update procedure.
        If CheDoThietKe() OrElse bDangNap_ OrElse bThemCT_ OrElse dgvGC.RowCount = 0 Then Exit Sub

        bSuaCT_ = True
    End Sub
    Private Sub dgvGC_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvGC.RowValidating
        If (CheDoThietKe() OrElse bDangNap_ OrElse dgvGC.ReadOnly OrElse Not (bThemCT_ OrElse bSuaCT_)) OrElse
            dgvGC.CurrentRow Is Nothing OrElse dgvGC.CurrentRow.DataBoundItem Is Nothing Then
            Exit Sub
        End If

        ' A row that LrRoiDongHopLe accepts is allowed to lose focus without any of the checks
        ' below.
        If dgvGC.LrRoiDongHopLe Then Exit Sub

        ' The default is to cancel, so any check that exits early keeps the user on the row; only
        ' passing the post-discharge check at the end lets the row go.
        e.Cancel = True
        If ChuaNhapOLuoi(dgvGC, e.RowIndex, "tenghichu", 51040, , "dgvc") Then Exit Sub

        If Not CheckQuyen(LoaiQuyen.Sua, sTenQuyen_, ChucNang.SuaNoiDung, , True, sMaKK_) Then Exit Sub

        If SuaToBenhAnSauRaVien(LrMaKcb, , ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, {ChucNang.ThemNoiDung}) Then
            e.Cancel = False
        End If
    End Sub
    Private Sub dgvGC_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGC.RowValidated
        If Not (CheDoThietKe() OrElse bDangNap_ OrElse dgvGC.ReadOnly) Then
            If bThemCT_ OrElse bSuaCT_ Then
                Dim drGC As DataRow = CType(dgvGC.CurrentRow.DataBoundItem, DataRowView).Row

                If bThemCT_ Then
                    ' A new note gets its code from fSinhMa before the insert procedure runs,
                    ' because the procedure reads the code from the row.
                    drGC.Item("maghichu") = fSinhMa("theodoicnsghichu", "maghichu")
                End If

                Cursor = Cursors.WaitCursor

                Dim spCT As String = ""
                Dim oKQ2 As Object() = duLieuLamViec_.StoredCNDatarowWithOut(drGC, If(bThemCT_, "spinstheodoicnsghichu", "spupdtheodoicnsghichu"), {"thongbao1", 8, "thongbao2", 4000}, spCT)

                ' A non-empty spCT is a call failure and shows the add or edit error message. A
                ' non-zero first output is a message code returned by the procedure. Either way,
                ' the row's changes are rolled back.
                If spCT <> "" Then
                    ThongBao.Hien(If(bThemCT_, 53049, 53050), spCT)
                    drGC.RejectChanges()
                ElseIf oKQ2(0) <> 0 Then
                    ThongBao.Hien(oKQ2(0), oKQ2(1))
                    drGC.RejectChanges()
                Else
                    drGC.AcceptChanges()
                End If
            End If
        End If

        ' Cursor and flags are reset on every path, including when the handler skipped saving.
        Cursor = Cursors.Default
        bThemCT_ = False
        bSuaCT_ = False
    End Sub
    Private Sub ptbXoaGC_Click(sender As Object, e As EventArgs) Handles ptbXoaGC.Click
        ' Deleting is refused without an encounter code or while a row add or edit is still
        ' pending.
        If ucHC.LrMaKCB = "" OrElse (bThemCT_ OrElse bSuaCT_) Then Exit Sub

        If dgvGC.CurrentRow Is Nothing OrElse dgvGC.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim drGC As DataRow = CType(dgvGC.CurrentRow.DataBoundItem, DataRowView).Row

        Cursor = Cursors.WaitCursor

        If CheckQuyen(LoaiQuyen.Sua, sTenQuyen_, ChucNang.XoaNoiDung, , True, sMaKK_) Then
            If SuaToBenhAnSauRaVien(LrMaKcb, , ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, {ChucNang.XoaNoiDung}) Then
                ' The prompt may be asked several times, depending on iSoLanHoiKhiXoa_; any answer
                ' except Cancel goes ahead.
                If ThongBao.HienLap(53052, iSoLanHoiKhiXoa_, drGC.Item("maghichu").ToString & "-" & drGC.Item("tenghichu").ToString) <> MsgBoxResult.Cancel Then
                    Dim spCT As String = ""
                    Dim oKQ2 As Object() = duLieuLamViec_.StoredExecReturn("spdeltheodoicnsghichu", spCT, {"thongbao1", 8, "thongbao2", 4000},
                                                                           "maghichu", SqlDbType.Int, ValNull(drGC.Item("maghichu")),
                                                                           "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
                    If spCT <> "" Then
                        ThongBao.Hien(53051, spCT)
                    ElseIf oKQ2(0) <> 0 Then
                        ThongBao.Hien(oKQ2(0), oKQ2(1))
                    Else
                        ' After the procedure has deleted the row in the database, Delete followed
                        ' by AcceptChanges drops it from the local table, so no later save tries
                        ' to delete it again.
                        drGC.Delete()
                        drGC.AcceptChanges()
                    End If
                End If
            End If
        End If

        Cursor = Cursors.Default
    End Sub
    Private Sub ptbThuongQuy_Click(sender As Object, e As EventArgs) Handles ptbThuongQuy.Click
        ' frmCNSThuongQuy is a screen of the hospital program that stands in no part: made by name, nothing opens without it.
        Dim frmCNSThuongQuy As Object = New WBase("frmCNSThuongQuy").TaoForm()
        If frmCNSThuongQuy IsNot Nothing Then frmCNSThuongQuy.MaKk = sMaKK_ : OpenNewForm(frmCNSThuongQuy)
        ' The template list is reloaded after the template form is opened, so the combo reflects
        ' changes made there.
        LayThuongQuy()
    End Sub
    '-------------------------------------------------------------------------Bảng Theo dõi -------------------------------------------------------------------------------------------------------------------
    Private Sub dgvTD_ColumnHeadersDefaultCellStyleChanged(sender As Object, e As EventArgs) Handles dgvTD.ColumnHeadersDefaultCellStyleChanged
        ptbXoaTD.BackColor = dgvTD.ColumnHeadersDefaultCellStyle.BackColor
    End Sub
    Private Sub dgvTD_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTD.CellEnter
        ' The lookup parameters are rebuilt each time a cell is entered, because they depend on
        ' the current row.
        If CheDoThietKe() OrElse bDangNap_ Then Exit Sub

        ' Gán lại điều kiện tìm kiếm
        If TypeOf dgvTD(e.ColumnIndex, e.RowIndex) Is DataGridViewLrTextBoxCell Then
            Dim oCell As DataGridViewLrTextBoxCell
            oCell = CType(dgvTD(e.ColumnIndex, e.RowIndex), DataGridViewLrTextBoxCell)

            Dim sTen As String = oCell.OwningColumn.Name
            Select Case sTen
                Case "dgvctenghichu"
                    ' A new row has no bound item yet, so the lookup is filtered by encounter
                    ' only. Single quotes in the encounter code are doubled to keep the parameter
                    ' string valid.
                    If dgvTD.CurrentRow.DataBoundItem Is Nothing Then
                        oCell.LrCauLenhThamSo = "@makcb = '" & LrMaKcb.Replace("'", "''") & "'"
                        oCell.LrKhoaBoSung = LrMaKcb
                    Else

                        Dim drTD As DataRow = CType(dgvTD.CurrentRow.DataBoundItem, DataRowView).Row
                        ' A blank group is sent as 0. The extra key joins encounter and group, so
                        ' the lookup cache differs per group.
                        oCell.LrCauLenhThamSo = "@makcb = '" & LrMaKcb.Replace("'", "''") & "' , @manhomtheodoi = " & If(IsNullOrEmpty(drTD.Item("manhomtheodoi")), 0, drTD.Item("manhomtheodoi"))
                        oCell.LrKhoaBoSung = LrMaKcb & "_" & drTD.Item("manhomtheodoi")
                    End If
            End Select
        End If
    End Sub
    Private Sub dgvTD_UserAddedRow(Sender As Object, e As DataGridViewRowEventArgs) Handles dgvTD.UserAddedRow
        If CheDoThietKe() OrElse bDangNap_ OrElse dgvTD.RowCount = 0 Then Exit Sub

        bThemCT_ = True
    End Sub
    Private Sub dgvTD_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvTD.CurrentCellDirtyStateChanged
        If CheDoThietKe() OrElse bDangNap_ OrElse bThemCT_ OrElse dgvTD.RowCount = 0 Then Exit Sub

        bSuaCT_ = True
    End Sub
    Private Sub dgvTD_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvTD.RowValidating
        'Kiểm tra trùng theo dõi nhóm
        If (CheDoThietKe() OrElse bDangNap_ OrElse dgvTD.ReadOnly OrElse Not (bThemCT_ OrElse bSuaCT_)) OrElse
            dgvTD.CurrentRow Is Nothing OrElse dgvTD.CurrentRow.DataBoundItem Is Nothing Then
            Exit Sub
        End If

        If dgvTD.LrRoiDongHopLe Then Exit Sub

        e.Cancel = True
        ' All three note fields must be filled before the duplicate check; each failure keeps the
        ' cancel in place.
        If ChuaNhapOLuoi(dgvTD, e.RowIndex, "tenghichu", 51040, , "dgvc") Then Exit Sub
        If ChuaNhapOLuoi(dgvTD, e.RowIndex, "maghichu", 51040, , "dgvc") Then Exit Sub
        If ChuaNhapOLuoi(dgvTD, e.RowIndex, "ghichu", 51040, , "dgvc") Then Exit Sub

        Dim oDtDSTD As DataTable = oDtTD_.DefaultView.ToTable
        Dim oDrTD As DataRow = CType(dgvTD.CurrentRow.DataBoundItem, DataRowView).Row
        ' The filter counts rows in the current view with the same note and group. More than one
        ' match means another row already holds the pair. A blank group is matched as 0, so note 5
        ' with no group and note 5 with group 0 count as duplicates.
        Dim FilterTimKiem As String = $"maghichu = {oDrTD.Item("maghichu").ToString} AND manhomtheodoi = {oDrTD.Item("manhomtheodoi").ToString}"
        If IsNullOrEmpty(oDrTD.Item("manhomtheodoi").ToString) Then
            FilterTimKiem = $"maghichu = {oDrTD.Item("maghichu").ToString} AND ISNULL(manhomtheodoi,0) = 0"
        End If
        If oDtDSTD.Select(FilterTimKiem).Length > 1 Then
            ThongBao.Hien(53054, oDrTD.Item("maghichu").ToString & "-" & oDrTD.Item("tenghichu").ToString)
            ' Focus is sent back to the note name cell so the user can change the duplicate entry.
            dgvTD.CurrentCell = dgvTD.Item("dgvctenghichu", e.RowIndex)
            Exit Sub
        End If

        If Not CheckQuyen(LoaiQuyen.Sua, sTenQuyen_, ChucNang.SuaNoiDung, , True, sMaKK_) Then Exit Sub

        ' Only when editing an existing sheet is the signature checked; a signed sheet cannot have
        ' its follow-up rows changed.
        If bSua_ Then
            'Kiểm tra xem ký số chưa, đã ký số thì không cho sửa/xóa
            Dim sLoiKy As String = ""
            Dim oKQ_SC As Object() = duLieuLamViec_.StoredExecReturn("spchkkysotheodoicns", sLoiKy, {"thongbao1", 8},
                                                                     "matheodoi", SqlDbType.Int, iMaTheoDoi_, "thongbao1", SqlDbType.Int, 0)
            If sLoiKy <> "" Then
                ThongBao.Hien(53095, sLoiKy)
                Exit Sub
            ElseIf oKQ_SC(0) <> 0 Then
                ThongBao.Hien(oKQ_SC(0))
                Exit Sub
            End If
        End If

        If SuaToBenhAnSauRaVien(LrMaKcb, , ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, {ChucNang.ThemNoiDung}) Then
            e.Cancel = False
        Else
            Exit Sub
        End If
    End Sub
    Private Sub dgvTD_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTD.RowValidated
        ' While a new sheet is being added (bThem_), rows are kept only in the local table and are
        ' not written here.
        If Not (CheDoThietKe() OrElse bDangNap_ OrElse dgvTD.ReadOnly OrElse bThem_) Then
            If bThemCT_ OrElse bSuaCT_ Then

                Dim dtrCT As DataRow = CType(dgvTD.CurrentRow.DataBoundItem, DataRowView).Row
                ' Each row is tied to the current sheet's code before saving.
                dtrCT.Item("matheodoi") = iMaTheoDoi_

                Cursor = Cursors.WaitCursor

                Dim sSPN As String = If(bThemCT_, "spinstheodoicnstheodoi", "spupdtheodoicnstheodoi")
                ' The flags are cleared before the database call, so the procedure name already
                ' chosen in sSPN decides which error message is shown.
                bThemCT_ = False
                bSuaCT_ = False

                Dim spCT As String = ""
                ' A blank group is stored as 0 in the row itself as well as in the parameter,
                ' keeping the row consistent with the duplicate filter.
                If IsNullOrEmpty(dtrCT.Item("manhomtheodoi")) Then dtrCT.Item("manhomtheodoi") = 0
                Dim oKQ2 As Object() = duLieuLamViec_.StoredExecReturn(sSPN, spCT, {"thongbao1", 8, "thongbao2", 4000},
                                                                       "ct", SqlDbType.Int, dtrCT.Item("ct"),
                                                                       "makcb", SqlDbType.NVarChar, dtrCT.Item("makcb"),
                                                                       "makhambenh", SqlDbType.BigInt, ValNull(LrMaKhamBenh),
                                                                       "madieutri", SqlDbType.BigInt, ValNull(LrMaDieuTri),
                                                                       "madieutridn", SqlDbType.BigInt, ValNull(LrMaDieuTriDN),
                                                                       "matheodoi", SqlDbType.Int, dtrCT.Item("matheodoi"),
                                                                       "maghichu", SqlDbType.Int, dtrCT.Item("maghichu"),
                                                                       "manhomtheodoi", SqlDbType.Int, IIf(IsNullOrEmpty(dtrCT.Item("manhomtheodoi")), 0, dtrCT.Item("manhomtheodoi")),
                                                                       "ghichu", SqlDbType.NVarChar, dtrCT.Item("ghichu"),
                                                                       "id", SqlDbType.Int, dtrCT.Item("id"),
                                                                       "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")

                If spCT <> "" Then
                    ' The add or edit error message is chosen from the procedure name, because the
                    ' flags have already been cleared.
                    ThongBao.Hien(If(sSPN = "spinstheodoicnstheodoi", 53056, 53057), spCT)
                    dtrCT.RejectChanges()
                ElseIf oKQ2(0) <> 0 Then
                    ThongBao.Hien(oKQ2(0), oKQ2(1))
                    dtrCT.RejectChanges()
                Else
                    dtrCT.AcceptChanges()
                End If
            End If
        End If

        ' Cursor and flags are reset on every path, including when saving was skipped.
        Cursor = Cursors.Default
        bThemCT_ = False
        bSuaCT_ = False
    End Sub
#End Region
End Class
