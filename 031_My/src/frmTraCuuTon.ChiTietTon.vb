' Loads and shows stock balances for the row entered in dgvDSKK by calling the stored procedure
' sptracuuton, either on the report data source or on the working data source. The rows are then
' filtered and annotated before they are bound to dgvchitietton. dgvDSKK_RowEnter is the central
' path: the checkbox, combo and refresh handlers rerun it for the current cell, or call
' cboLoaiKK_SelectedIndexChanged instead when chkxemtonghop is on. State shared across the
' handlers includes dtbangton_ (the latest result), bIgnoreFlag_ (which silences handlers during
' programmatic changes) and two format strings chosen by chkXemLoHan. A separate button runs
' spCapNhatTonKho after time and permission checks, logging a start and an end entry.
#Region "Imports"
Imports LRSystemCore, LRHelperCore
#End Region

Partial Public Class frmTraCuuTon
    Inherits Form

#Region "chitietton"

    ''' <summary>
    ''' Rebuilds the detail grid for the entered row: it resets the filter checkboxes, sets column
    ''' visibility, builds the column list sent to the query, runs sptracuuton, applies the optional
    ''' row filters, joins names or expiry bands, then binds the result and refreshes totals and
    ''' search.
    ''' </summary>
    Private Sub dgvDSKK_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDSKK.RowEnter
        ' Start time for the elapsed milliseconds printed to the console at the end of the method.
        bg = DateTime.Now()
        ' Skips programmatic row changes and any row entry before the form has finished loading.
        If bIgnoreFlag_ Or Not bLoaded_ Then Exit Sub
        ' Guards against an index beyond the rows the grid currently holds.
        If Not (dgvDSKK.RowCount > e.RowIndex) Then Exit Sub
        Dim bChk As Boolean = False
        ' The two lanreNixChkFlag calls bracket the resets below. Keep any new checkbox reset
        ' between them.
        lanreNixChkFlag(bChk, bIgnoreFlag_)
        chkhandung_0.Checked = False
        chkhandung_1.Checked = False
        chkhandung_3.Checked = False
        chkhandung_6.Checked = False
        chkloccamxuat.Checked = False
        chkthuoctyle.Checked = False
        chklocbocamxuat.Checked = False
        lanreNixChkFlag(bChk, bIgnoreFlag_)
        ' In summary mode dgvchitietton is hidden (see chkxemtonghop_CheckedChanged), so only the
        ' checkbox reset is wanted.
        If chkxemtonghop.Checked Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' Condition index 2 forces lot view and summary view off inside the same bracket as above.
        ' chkxemtonghop is already unchecked here because of the previous exit.
        If cbodieukien.SelectedIndex = 2 Then bChk = False : lanreNixChkFlag(bChk, bIgnoreFlag_) : chkXemLoHan.Checked = False : chkxemtonghop.Checked = False : lanreNixChkFlag(bChk, bIgnoreFlag_)

        iRowFormatting = -1

        ' Column visibility is set and the grid formatted before the loop below, because that loop
        ' reads each column's Visible flag into the query's column list.
        If Not chkXemLoHan.Checked Then
            If Not IsNothing(dgvchitietton.Columns("dgvcdake")) AndAlso Not dgvchitietton.Columns("dgvcdake").Visible Then dgvchitietton.Columns("dgvcdake").Visible = True
            If Not IsNothing(dgvchitietton.Columns("dgvctonke")) Then dgvchitietton.Columns("dgvctonke").Visible = True
            If Not IsNothing(dgvchitietton.Columns("dgvclosx")) AndAlso dgvchitietton.Columns("dgvclosx").Visible Then dgvchitietton.Columns("dgvclosx").Visible = False
            If Not IsNothing(dgvchitietton.Columns("dgvchandung")) AndAlso dgvchitietton.Columns("dgvchandung").Visible Then dgvchitietton.Columns("dgvchandung").Visible = False
            DinhDangLuoi(dgvchitietton, dtbangton_, sDinhDangCTTonKhongHienLoHan_, 0UI, "dgvc", False, False, False)
        Else
            If Not IsNothing(dgvchitietton.Columns("dgvcdake")) Then dgvchitietton.Columns("dgvcdake").Visible = False
            If Not IsNothing(dgvchitietton.Columns("dgvctonke")) Then dgvchitietton.Columns("dgvctonke").Visible = False

            DinhDangLuoi(dgvchitietton, dtbangton_, sDinhDangCTTon_, 0UI, "dgvc", False, False, False)
        End If
        ' scolchitietton is a ';'-separated list of "property|visible" pairs, led by "makk|1" when
        ' every store is queried. For example, a visible tonkho column and a hidden handung column
        ' give "makk|1;tonkho|1;handung|0". The four period columns (opening, in, out, closing)
        ' are never sent.
        If cboLoaikk.SelectedValue = -1 Then
            scolchitietton = "makk|1"
        Else
            scolchitietton = ""
        End If

        For Each dgvicot As DataGridViewColumn In dgvchitietton.Columns
            If dgvicot.DataPropertyName = "tondauky" Or _
                dgvicot.DataPropertyName = "luongnhap" Or _
                dgvicot.DataPropertyName = "luongxuat" Or _
                dgvicot.DataPropertyName = "toncuoiky" Then

            Else
                scolchitietton &= If(String.IsNullOrEmpty(scolchitietton), "", ";") & dgvicot.DataPropertyName
                scolchitietton &= "|" & If(dgvicot.Visible, "1", "0")
            End If
        Next
        ' Grouping is by tenkk when every store is shown, plus ", tenloaidichvu" when grouping by
        ' service type. Row numbering is turned on only when no grouping applies.
        Dim grdKeyName As String = ""
        If cboLoaikk.SelectedValue = -1 Then grdKeyName = "tenkk"
        If chknhomtheoloaidv.Checked Then grdKeyName &= If(grdKeyName = "", "", ", ") & "tenloaidichvu"
        If grdKeyName = "" Then
            dgvchitietton.LrDanhSoDong = True
            dgvchitietton.LrHienSoDong = True
        Else
            dgvchitietton.LrDanhSoDong = False
            dgvchitietton.LrHienSoDong = False
        End If
        grdtgv.GroupOn = grdKeyName
        Dim idieukien As Integer = cbodieukien.SelectedIndex
        ' chklaycaton overrides the chosen condition with 4.
        If chklaycaton.Checked Then idieukien = 4
        ' Lets the wait cursor and the column changes paint before the blocking query runs.
        Application.DoEvents()
        ' Both branches send the same parameters and differ only in the data source. makk is
        ' DBNull when cboLoaikk is -1, and the price date is today's date as a dd/MM/yyyy string.
        If chktracuuDLBaoCao.Checked Then
            dtbangton_ = duLieuBaoCao_.StoredToDatatable("sptracuuton", sErrMsg_, _
                                                         "makk", SqlDbType.Int, IIf(cboLoaikk.SelectedValue = -1, DBNull.Value, dgvDSKK.Rows(e.RowIndex).Cells(dgvcDSKKmakk.Name).Value), _
                                                         "xemlohan", SqlDbType.Bit, chkXemLoHan.Checked, _
                                                         "dieukien", SqlDbType.Int, idieukien, _
                                                         "madoituong", SqlDbType.Int, cbodoituonglaygia.SelectedValue, _
                                                         "ngayapdunggia", SqlDbType.NVarChar, Now.ToString("dd/MM/yyyy"),
                                                        "maloaidichvu", SqlDbType.NVarChar, multiloaidichvu.SelectedString,
                                                        "manhomthuoc", SqlDbType.NVarChar, multinhomthuoc.SelectedString,
                                                        "dscot", SqlDbType.NVarChar, scolchitietton,
                                                        "laynxt", SqlDbType.Bit, chkXemNXT.Checked,
                                                        "thanghieuluc", SqlDbType.Int, cbothangap.SelectedValue,
                                                        "idmay", SqlDbType.NVarChar, sIdMay_)
        Else
            dtbangton_ = duLieuLamViec_.StoredToDatatable("sptracuuton", sErrMsg_, _
                                                      "makk", SqlDbType.Int, IIf(cboLoaikk.SelectedValue = -1, DBNull.Value, dgvDSKK.Rows(e.RowIndex).Cells(dgvcDSKKmakk.Name).Value), _
                                                      "xemlohan", SqlDbType.Bit, chkXemLoHan.Checked, _
                                                      "dieukien", SqlDbType.Int, idieukien, _
                                                         "madoituong", SqlDbType.Int, cbodoituonglaygia.SelectedValue, _
                                                         "ngayapdunggia", SqlDbType.NVarChar, Now.ToString("dd/MM/yyyy"), _
                                                    "maloaidichvu", SqlDbType.NVarChar, multiloaidichvu.SelectedString,
                                                    "manhomthuoc", SqlDbType.NVarChar, multinhomthuoc.SelectedString,
                                                    "dscot", SqlDbType.NVarChar, scolchitietton,
                                                     "laynxt", SqlDbType.Bit, chkXemNXT.Checked,
                                                    "thanghieuluc", SqlDbType.Int, cbothangap.SelectedValue,
                                                    "idmay", SqlDbType.NVarChar, sIdMay_)
        End If

        ' A null result shows message 71400 with the error text, empties the grid's current source
        ' and restores the cursor.
        If IsNothing(dtbangton_) Then
            ThongBao.Hien(71400, sErrMsg_)
            If Not IsNothing(dgvchitietton.DataSource) Then dgvchitietton.DataSource.Clear()
            Me.Cursor = Cursors.Default : Exit Sub
        End If
        ' Drops zero-balance rows whose mahh is not listed in dmcosotutruc for the entered row's
        ' makk. Delete only marks existing rows, so the loop can continue; AcceptChanges then
        ' removes them.
        If chklaycaton.Checked Then
            Dim dtdmcot As DataTable = duLieuLamViec_.LayBangDL("Select * From dmcosotutruc Where makk='" & Convert.ToString(dgvDSKK.Rows(e.RowIndex).Cells(dgvcDSKKmakk.Name).Value).Replace("'", "''") & "'", "", False)
            For Each dtr As DataRow In dtbangton_.Rows
                If dtr("tonkho") = 0 Then If dtdmcot.Select("mahh=" & dtr("mahh")).Length = 0 Then dtr.Delete()
            Next
            dtbangton_.AcceptChanges()
        End If
        ' Keeps only items listed for the row's store as in use with a positive quantity.
        If chkLayhangSuDung.Checked Then 'Lấy tồn Hàng sử dụng
            ' With all stores selected, the query is not limited by makk, so the match below also
            ' requires the row's own makk. Otherwise mahh alone decides.
            Dim dthhkk As DataTable = duLieuLamViec_.LayBangDL("Select mahh, makk From dmcosotutruc (Nolock) Where " & IIf(cboLoaikk.SelectedValue = -1, "", "makk=" & Val(Convert.ToString(dgvDSKK.Rows(e.RowIndex).Cells(dgvcDSKKmakk.Name).Value)) & " And ") _
                     & "khongsudung =0 And soluong >0")
            For Each dtr As DataRow In dtbangton_.Rows
                If dthhkk.Select("mahh=" & dtr("mahh") & IIf(cboLoaikk.SelectedValue = -1, " And makk=" & dtr("makk"), "")).Length = 0 Then dtr.Delete()
            Next
            dtbangton_.AcceptChanges()
        End If
        ' Attaches a display name "makk-tenkk" from dmkk through a parent relation on makk and an
        ' expression column "Parent.tenkk". ToTable then replaces dtbangton_ with a new table
        ' built from its default view.
        If cboLoaikk.SelectedValue = -1 Then 'xem tong hop
            Dim dtkk As DataTable = duLieuLamViec_.LayBangDL("Select makk,(Ltrim(makk) +N'-'+ tenkk) tenkk From dmkk ", "", False)
            dtkk.PrimaryKey = New DataColumn() {dtkk.Columns("makk")}
            Dim DataSet As New DataSet()
            dtbangton_.TableName = "b1"
            dtkk.TableName = "b2"
            DataSet.Tables.Add(dtbangton_)
            DataSet.Tables.Add(dtkk)
            DataSet.Relations.Add("TheRelation", DataSet.Tables(1).Columns("makk"), DataSet.Tables(0).Columns("makk"))
            dtbangton_.Columns.Add("tenkk", Type.GetType("System.String"), "Parent.tenkk")
            dtbangton_ = dtbangton_.DefaultView.ToTable()
        End If
        If Not IsNothing(dgvchitietton.Columns("dgvctonkho")) Then dgvchitietton.Columns("dgvctonkho").Visible = True
        ' Bands each row by days from today to handung; a missing date counts as 2099-12-31. Bands
        ' are: over 366 days gives 9999, 271–366 gives 8, 181–270 gives 7, 91–180 gives 6, 31–90
        ' gives 3, 1–30 gives 1, and 0 or less (expired) gives 0. For example, 45 days ahead gives
        ' 3.
        If chkXemLoHan.Checked Then
            For Each dtr As DataRow In dtbangton_.Rows
                Dim datediffDay As Integer
                datediffDay = DateDiff(DateInterval.Day, Now.Date, If(IsDate(dtr("handung")), CDate(dtr("handung")).Date, New Date(2099, 12, 31)))
                If datediffDay <= 366 And datediffDay > 270 Then
                    dtr("xemcanhan") = 8
                ElseIf datediffDay <= 270 And datediffDay > 180 Then
                    dtr("xemcanhan") = 7
                ElseIf datediffDay <= 180 And datediffDay > 90 Then
                    dtr("xemcanhan") = 6
                ElseIf datediffDay <= 90 And datediffDay > 30 Then
                    dtr("xemcanhan") = 3
                ElseIf datediffDay <= 30 And datediffDay > 0 Then
                    dtr("xemcanhan") = 1
                ElseIf datediffDay <= 0 Then
                    dtr("xemcanhan") = 0
                Else
                    dtr("xemcanhan") = 9999
                End If
                ' Keeps each row in the Unchanged state after the band is written.
                dtr.AcceptChanges()
            Next
            ' Formatting is reapplied because dtbangton_ was replaced by the query and possibly by
            ' ToTable.
            DinhDangLuoi(dgvchitietton, dtbangton_, sDinhDangCTTon_, 0UI, "dgvc", False, False, False)
        Else
            DinhDangLuoi(dgvchitietton, dtbangton_, sDinhDangCTTonKhongHienLoHan_, 0UI, "dgvc", False, False, False)
        End If
        dgvchitietton.DataSource = dtbangton_
        ' Totals are recomputed from the newly bound table.
        tinhTongTien(dtbangton_)
        For Each dgvic As DataGridViewColumn In dgvchitietton.Columns
            If dgvic.Visible Then dgvic.Resizable = DataGridViewTriState.[True]
        Next
        ' Reapplies any existing search text to the new data.
        If grschitietton.Text.Length > 0 Then
            grschitietton.DoSearching()
        End If
        Console.WriteLine("6. Lấy tồn theo kho: " & Math.Round(DateTime.Now.Subtract(bg).TotalMilliseconds))
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads with lot columns on or off for the current cell, or through
    ''' cboLoaiKK_SelectedIndexChanged in summary mode.
    ''' </summary>
    Private Sub chkXemLoHan_CheckedChanged(sender As Object, e As EventArgs) Handles chkXemLoHan.CheckedChanged
        If bIgnoreFlag_ OrElse IsNothing(dgvDSKK.CurrentCell) Then Exit Sub
        If chkxemtonghop.Checked Then cboLoaiKK_SelectedIndexChanged(Nothing, Nothing) : Exit Sub
        Call dgvDSKK_RowEnter(dgvDSKK, New DataGridViewCellEventArgs(dgvDSKK.CurrentCell.ColumnIndex, dgvDSKK.CurrentCell.RowIndex))
    End Sub

    ''' <summary>
    ''' Shared by four events: condition, month and price-object changes, plus the refresh button.
    ''' Each one reruns the query for the current view.
    ''' </summary>
    Private Sub cbodieukien_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbodieukien.SelectedIndexChanged, btnLamTuoi.Click, cbothangap.SelectedIndexChanged, cbodoituonglaygia.SelectedIndexChanged
        If chkxemtonghop.Checked Then cboLoaiKK_SelectedIndexChanged(Nothing, Nothing) : Exit Sub
        If Not IsNothing(dgvDSKK.CurrentCell) Then Call dgvDSKK_RowEnter(dgvDSKK, New DataGridViewCellEventArgs(dgvDSKK.CurrentCell.ColumnIndex, dgvDSKK.CurrentCell.RowIndex))
    End Sub

    ''' <summary>
    ''' Runs spCapNhatTonKho for the current row's makk, or for every store when chkAllKho is
    ''' checked (makkcn is DBNull).
    ''' </summary>
    Private Sub btnCapNhatTon_Click(sender As Object, e As EventArgs) Handles btnCapNhatTon.Click
        If IsNothing(dgvDSKK.CurrentRow) Then Exit Sub
        Dim sNgoaiGio As String = ""
        ' Outside allowed hours, an admin must confirm message 71424 three times and any Cancel
        ' aborts. Other users get 71626 and stop.
        If Not NgoaiGio(Now, sNgoaiGio) Then
            If LRSystemCore.ModSystem.isAdmin Then
                For i = 0 To 2
                    If ThongBao.Hien(71424) = vbCancel Then Exit Sub
                Next
            Else
                ThongBao.Hien(71626) : Exit Sub
            End If
        End If
        Dim makk = dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value
        ' The required right depends on maloaikk: 1, 3 and 4 need Them_moi, while 2 and 5 need
        ' Them_moi_kho_dieu_tri. Other values proceed without a check, and a makk missing from
        ' dtdmkk_ exits.
        Dim ds() As DataRow = dtdmkk_.Select("makk = " & makk)
        If ds.Length > 0 Then
            Dim maloaikk = ds(0)("maloaikk")
            Dim thanhcong As Boolean
            thanhcong = (maloaikk = 1 OrElse maloaikk = 3 OrElse maloaikk = 4)
            If thanhcong Then
                If Not CheckQuyen(LoaiQuyen.Them_moi, makk) Then Exit Sub
            Else
                thanhcong = maloaikk = 2 OrElse maloaikk = 5
                If thanhcong Then
                    If Not CheckQuyen(LoaiQuyen.Them_moi_kho_dieu_tri, makk) Then Exit Sub
                End If
            End If
        Else
            Exit Sub
        End If
        If chkAllKho.Checked Then If ThongBao.HienLap(71618, iSoLanHoiThaoTac_) = vbCancel Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        ' The same timestamp prefixes both the Start and End log entries so the two can be paired.
        Dim strNow As String = Now.ToString("yyyyMMddHHmmss")
        LuuVetNguoiDung(DuLieuLV.LamViec, "(" & strNow & "-Start) " & If(chkAllKho.Checked, "Cập nhật tồn tất cả kho", "Cập nhật tồn kho {(" & dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value & ") " & dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value & "}"), Me.Name)
        Dim bThanhCong As Boolean = duLieuLamViec_.StoredExec("spCapNhatTonKho", sErrMsg_, "makkcn", SqlDbType.Int, If(Not chkAllKho.Checked, dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value, DBNull.Value))
        If Not bThanhCong Then ThongBao.Hien(71401, sErrMsg_) Else ThongBao.Hien(71609)
        LuuVetNguoiDung(DuLieuLV.LamViec, "(" & strNow & "-End) " & If(chkAllKho.Checked, "Cập nhật tồn tất cả kho", "Cập nhật tồn kho {(" & dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value & ") " & dgvDSKK.CurrentRow.Cells(dgvcDSKKtenkk.Name).Value & "}"), Me.Name)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub dgvchitietton_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvchitietton.CellMouseDown
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        ' Selects the clicked cell before the context menu is built, so the menu acts on that
        ' cell.
        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
        AddContextMenuAndItems_BangTon()
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Swaps the detail grid and dgvTonKho, points the search box at the visible one, then reloads
    ''' that view.
    ''' </summary>
    Private Sub chkxemtonghop_CheckedChanged(sender As Object, e As EventArgs) Handles chkxemtonghop.CheckedChanged
        If bIgnoreFlag_ Then Exit Sub
        If chkxemtonghop.Checked Then
            dgvchitietton.Visible = False
            dgvTonKho.Visible = True : dgvTonKho.BringToFront()
            grschitietton.DataGridView = dgvTonKho
            If Not IsNothing(cboLoaikk.DataSource) Then cboLoaiKK_SelectedIndexChanged(Nothing, Nothing)
        Else
            dgvTonKho.Visible = False
            dgvchitietton.Visible = True : dgvchitietton.BringToFront()
            grschitietton.DataGridView = dgvchitietton
            If Not IsNothing(dgvDSKK.CurrentRow) Then dgvDSKK_RowEnter(dgvDSKK, New DataGridViewCellEventArgs(dgvDSKK.CurrentCell.ColumnIndex, dgvDSKK.CurrentCell.RowIndex))
        End If
    End Sub
#End Region

End Class
