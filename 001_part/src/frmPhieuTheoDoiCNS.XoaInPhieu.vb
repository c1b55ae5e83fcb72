' Deletes tracking entries, prints the tracking sheet, saves the per-visit allergy declaration,
' opens catalogue editors and edits per-entry convention notes. Every change handler runs its
' guards in a fixed order before any database call. Once data changes, the chart bitmap oBitmap_
' is redrawn by VeBieuDo from the form-level tables oDtDS_ and oDtTD_. Printing reuses oBitmap_ as
' its first image and may replace it with freshly drawn pages. bDangNap_ is raised only while a
' deleted row is removed from the bound table and logged.
Imports CommonComponents
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The guards run in this order: a patient is loaded, a row is selected, the row is not marked
    ''' in daky, the user may act on it (DuocPhepLam with the row's maailam), the user has delete
    ''' permission, the post-discharge edit rule allows it, the user confirms, and no department
    ''' transfer blocks it. Every early exit resets the cursor, because it was set to WaitCursor
    ''' first.
    ''' </summary>
    Private Sub btnXoa_Click(sender As Object, e As EventArgs) Handles btnXoa.Click
        If ucHC.LrMaKCB = "" Then Exit Sub
        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor

        Dim r = CType(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
        ' Any non-empty daky value blocks deletion; the same check guards the convention save and
        ' delete handlers below.
        If r("daky").ToString <> "" Then
            ThongBao.Hien(53093)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim iMaAi = ValNothing(r("maailam"))
        If Not DuocPhepLam(iMaAi) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If Not CheckQuyen(LoaiQuyen.Sua, sTenQuyen_, ChucNang.Xoa, , , sMaKK_) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If Not SuaToBenhAnSauRaVien(LrMaKcb, Nothing, ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, {ChucNang.Xoa}) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The entry's time is shown as day/month/year and 24-hour hours:minutes. Cancel at any of
        ' the prompts aborts.
        If ThongBao.HienLap(52524, iSoLanHoiKhiXoa_, CDate(r("ngay")).ToString("dd/MM/yyyy HH:mm")) = MsgBoxResult.Cancel Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If ucHC.DaChuyenKhoa(True) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim mt As Object(), ms As String
        Dim sLoi = ""
        ' The stored procedure receives the entry key and returns two output values, declared with
        ' sizes 8 and 4000. sLoi reports a failed call. A non-zero mt(0) is a refusal code, and
        ' mt(1) is its text.
        mt = duLieuLamViec_.StoredExecReturn("spdeltheodoicns", sLoi _
                    , {"thongbao1", "8", "thongbao2", "4000"} _
                    , "matheodoi", SqlDbType.Int, r("matheodoi").ToString _
                    , "thongbao1", SqlDbType.Int, 0 _
                    , "thongbao2", SqlDbType.NVarChar, "")
        Me.Cursor = Cursors.Default
        If sLoi <> "" Then ThongBao.Hien(52523, sLoi) : Exit Sub
        If mt(0) <> 0 Then ThongBao.Hien(mt(0), mt(1)) : Exit Sub

        bDangNap_ = True
        ' Delete, then build the trail text, then AcceptChanges. This order matters because once
        ' AcceptChanges runs, the deleted row is detached and its values can no longer be read for
        ' the log.
        r.Delete()
        ms = LayDuLieuLuuVet(r, "theo dõi chức năng sống", , , True)
        r.AcceptChanges()
        LuuVetNguoiDung(DuLieuLV.Xoa, ms, Me.Name)
        bDangNap_ = False
        ' Removing the row can leave the grid with no current row, so the detail panel is cleared.
        ' Otherwise the row-enter handler is called by hand so the panel shows the newly current
        ' row.
        If dgvDS.CurrentRow Is Nothing Then
            HienThongTin(Nothing)
        Else
            dgvDS.CurrentRow.Selected = True
            dgvDS_RowEnter(dgvDS, New DataGridViewCellEventArgs(0, dgvDS.CurrentRow.Index))
        End If
        ' The chart is redrawn from the first row of the remaining data.
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnInPhieu_Click(sender As Object, e As EventArgs) Handles btnInPhieu.Click
        If oDtDS_ Is Nothing Then Exit Sub

        btnInPhieu.HidePopup()
        Me.Cursor = Cursors.WaitCursor

        ' The current chart is the default single image. Its Tag carries the selected print
        ' template so the printer can match it.
        Dim arr As Bitmap() = {oBitmap_}
        arr(0).Tag = cboTLMauIn.SelectedValue

        ' Copies are used so the template filter and the all-department reload never change the
        ' tables bound to the grid.
        Dim dt As DataTable = oDtDS_.Copy
        Dim dtTD As DataTable = oDtTD_.Copy
        If chkIPInTatCaKhoa.Checked Then
            ' When all departments are checked, LayTheoDoiDeIn is given both copies, and a False
            ' result aborts printing.
            If Not LayTheoDoiDeIn(dt, dtTD) Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Me.Cursor = Cursors.Default : Exit Sub
        If chkTLInTheoMauIn.Checked Then
            ' With no template selected, the filter becomes "mauin = 1". ToTable keeps only the
            ' matching rows, and printing stops if none remain.
            dt.DefaultView.RowFilter = "mauin = " & If(cboTLMauIn.SelectedValue Is Nothing, 1, cboTLMauIn.SelectedValue)
            dt = dt.DefaultView.ToTable
            If dt.Rows.Count = 0 Then Me.Cursor = Cursors.Default : Exit Sub
        End If

        ' The exam and treatment pelrimex are sent only for per-department sheets, and not when the
        ' last department is printed for all departments. In every other case both stay Nothing.
        Dim lMaKhamBenh = If(bPhieuTheoDoiTheoKhoa_ AndAlso (Not bInKhoaCuoiCNSInTatCa OrElse Not chkIPInTatCaKhoa.Checked), ValNothing(dt.Rows(0)("makhambenh")), Nothing)
        Dim lmaDieuTri = If(bPhieuTheoDoiTheoKhoa_ AndAlso (Not bInKhoaCuoiCNSInTatCa OrElse Not chkIPInTatCaKhoa.Checked), ValNothing(dt.Rows(0)("madieutri")), Nothing)
        If chkIPInTatCaKhoa.Checked OrElse chkIPInTatCaTrang.Checked Then
            ' GetSoCot gives the rows per page, with 16 used when it returns zero or less. The
            ' page count is rounded up: 35 rows at 16 per page gives 35 Mod 16 = 3, so 35 \ 16 + 1
            ' = 3 pages, while 32 rows gives exactly 2.
            Dim iSoDongMotTrang = GetSoCot(cboTLMauIn.SelectedValue)
            If iSoDongMotTrang <= 0 Then iSoDongMotTrang = 16
            Dim iSoTrang, iVTDau, iVTCuoi As Integer
            iSoTrang = If(dt.Rows.Count Mod iSoDongMotTrang = 0, dt.Rows.Count \ iSoDongMotTrang, dt.Rows.Count \ iSoDongMotTrang + 1)
            Dim bHienPhanCap = True
            For i = 0 To iSoTrang - 1
                ' Commas wrap the code so that only the whole value matches. For that code, every
                ' page after the first is drawn with bHienPhanCap False.
                If ",46185,".Contains(String.Format(",{0},", sMaCoSoKCB)) AndAlso i > 0 Then bHienPhanCap = False
                ' The array grows by one per page, and page i is drawn starting at row i times the
                ' rows per page. Page 0 replaces the preloaded oBitmap_ with a chart drawn from
                ' the print data.
                ReDim Preserve arr(i)
                arr(i) = VeBieuDo(i * iSoDongMotTrang, dt, dtTD, bHienPhanCap)
                arr(i).Tag = cboTLMauIn.SelectedValue
                ' Without "all pages", only the first page is drawn.
                If Not chkIPInTatCaTrang.Checked Then Exit For
            Next
        End If
        Dim ngay As DateTime
        Dim sTruongNgay As String = "MIN(ngay)"
        ' The sheet date is normally the earliest entry time. It is the latest for the listed
        ' code, or when the last-department setting applies while printing all departments.
        If ",10062,".Contains(String.Format(",{0},", sMaCoSoKCB)) OrElse (bInKhoaCuoiCNSInTatCa AndAlso chkIPInTatCaKhoa.Checked) Then sTruongNgay = "MAX(ngay)"
        ngay = ValNothing(dt.Compute(sTruongNgay, ""))
        Dim sPP As clsPrint = Nothing
        Dim parp As New parPhieuCNS
        With parp
            .sMaKcb = LrMaKcb
            .sSoBenhAn = ucHC.txtSoBA.Text
            .iMaKhamBenh = lMaKhamBenh
            .iMaDieuTri = lmaDieuTri
            .oNgayLayBenh = ngay
            .oAnhs = arr
            .bInMaBenh = chkIPInMaBenh.Checked
            .bInDienGiaiBenh = chkIPInDienGiaiBenh.Checked
            .bInGopMau = chkIPInGopMau.Checked
            .sInDenSoTo = txtIPToSo.Text
            ' When exporting to the record, the report is not shown. Export happens only if
            ' InPhieuTheoDoiCNS returns a clsPrint through sPP, which is then tagged with the
            ' visit code.
            .bHienBaoCao = Not chkIPXuatBenhAn.Checked
        End With
        InPhieuTheoDoiCNS(btnInPhieu, parp, sPP)
        If chkIPXuatBenhAn.Checked AndAlso Not sPP Is Nothing Then
            sPP.signCA.maKCB = LrMaKcb
            ExportJsonPrint(sPP)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' In add or edit mode the first click cancels the edit, so closing the form takes a second
    ''' click.
    ''' </summary>
    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        If bThem_ OrElse bSua_ Then
            Huy()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Both add and edit permission are required, because the same save may insert or update. The
    ''' post-discharge check uses the form's date with both functions.
    ''' </summary>
    Private Sub btnLuuDiUng_Click(sender As Object, e As EventArgs) Handles btnLuuDiUng.Click
        Me.Cursor = Cursors.WaitCursor
        If Not CheckQuyen(LoaiQuyen.Sua, sTenQuyen_, ChucNang.Them, , , sMaKK_) OrElse _
            Not CheckQuyen(LoaiQuyen.Sua, sTenQuyen_, ChucNang.Sua, , , sMaKK_) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If Not SuaToBenhAnSauRaVien(LrMaKcb, txtNgay.Value, ValBoolean(ucHC.LrBN("daluutru")), Me.Name, sMaKK_, {ChucNang.Them, ChucNang.Sua}) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim sLoi As String = ""
        ' The allergy table is read by visit code with single quotes doubled, and a Nothing code
        ' is sent as an empty string. Only the first row is ever used.
        Dim dt = duLieuLamViec_.LayBangDL("Select * From cnskhaibaodiung Where makcb = '" & If(LrMaKcb, "").Replace("'", "''") & "'", "")
        ' ailam and ngay are set only when the row is created, so an update keeps the original
        ' creator and time.
        Dim bThemMoi As Boolean = dt.Rows.Count = 0
        If bThemMoi Then
            dt.Rows.Add(dt.NewRow)
            dt.Rows(0)("ailam") = AiLam()
            dt.Rows(0)("ngay") = Now
        End If
        dt.Rows(0)("diung") = chkDiUng.Checked
        dt.Rows(0)("noidung") = txtNoiDungDiUng.Text
        dt.Rows(0)("quyuoc") = txtquyuoc.SelectedString
        dt.Rows(0)("manv") = iNguoiDungID_
        dt.Rows(0)("makcb") = LrMaKcb
        ' The trail text is taken before saving. The logged action is add or edit depending on
        ' whether the row was new.
        Dim sM = LayDuLieuLuuVet(dt.Rows(0), "Dị ứng cns")
        If Not duLieuLamViec_.CNDatatable(dt, "cnskhaibaodiung", sLoi) Then
            MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        MsgBox("Thực hiện thành công", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        LuuVetNguoiDung(If(bThemMoi, DuLieuLV.Them, DuLieuLV.Sua), sM, Me.Name)
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnDiUng_PopupOpening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles btnDiUng.PopupOpening
        ' The popup refreshes from the database on every opening. With no saved row, the controls
        ' are reset so values from another visit do not linger.
        Dim dt = duLieuLamViec_.LayBangDL("Select * From cnskhaibaodiung Where makcb = '" & If(LrMaKcb, "").Replace("'", "''") & "'", "")
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            chkDiUng.Checked = False
            txtNoiDungDiUng.Text = ""
            txtquyuoc.SelectedString = ""
        Else
            chkDiUng.Checked = dt.Rows(0)("diung")
            txtNoiDungDiUng.Text = dt.Rows(0)("noidung").ToString
            txtquyuoc.SelectedString = dt.Rows(0)("quyuoc").ToString
        End If
    End Sub

    Private Sub btnTLDMTD_Click(sender As Object, e As EventArgs) Handles btnTLDMTD.Click
        ' All three catalogue buttons share one permission name and open the shared catalogue form
        ' on a different table.
        If Not CheckQuyen(LoaiQuyen.Sua, "CNSKhaiBaoDanhMuc") Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WDanhMucChung With {.TableName = "theodoicnsghichu", .KeyMauIn = " where makcb = '0'"}, "frmtheodoicnsghichu", "Danh mục theo dõi cns", False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnTLQU_Click(sender As Object, e As EventArgs) Handles btnTLQU.Click
        If Not CheckQuyen(LoaiQuyen.Sua, "CNSKhaiBaoDanhMuc") Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WDanhMucChung With {.TableName = "dmcnsquyuoc"}, "frmdmcnsquyuoc", "Danh mục quy ước", False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnTLDMCS_Click(sender As Object, e As EventArgs) Handles btnTLDMCS.Click
        If Not CheckQuyen(LoaiQuyen.Sua, "CNSKhaiBaoDanhMuc") Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        OpenNewFormWBase(New WDanhMucChung With {.TableName = "dmcnschamsoc"}, "frmdmcnschamsoc", "Danh mục chức năng sống chăm sóc", False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnQuariMex_Click(sender As Object, e As EventArgs) Handles btnQuariMex.Click
        Me.Cursor = Cursors.WaitCursor
        ' The current visit, exam and treatment keys and the form date are passed, and this form
        ' is given as the last argument.
        OpenNewFormWBase(New WQuariMexBenh(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, txtNgay.Value), "", "", True, Me)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnTienIchQU_Click(sender As Object, e As EventArgs) Handles btnTienIchQU.Click
        ' A Ctrl+click edits the stored default convention set and writes it to the ini file under
        ' a key prefixed with the form name. A plain click applies that default to the entry's
        ' conventions.
        If Control.ModifierKeys = Keys.Control Then
            Dim dt = duLieuLamViec_.LayBangDL("Select * from dmcnsquyuoc", "")
            Dim frm As New frmInputMultiSelect With {.Title = "Thiết lập quy ước mặc định", .Width = 500, .Height = 600}
            With frm.MultiSelect
                .DisplayStyle = MultiSelectStyles.CodeAndTitle
                .Width = 460
                .ValueMember = "idmaquyuoc"
                .DisplayMember = "tenquyuoc"
                .CodeMember = "maquyuoc"
                .CodeColumnWidth = 60
                .DataSource = dt
                .SelectedString = sQuyUocMacDinh
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    sQuyUocMacDinh = .SelectedString
                    mIni_.WriteString(Me.Name & "sQuyUocMacDinh", "Establish Connection", Nothing) = sQuyUocMacDinh
                End If
            End With
        Else
            txtquyuoc.SelectedString = sQuyUocMacDinh
        End If
    End Sub

    ''' <summary>
    ''' One handler serves many text boxes. Each box's Tag selects the content group passed to
    ''' frmNhapNoiDung, and an empty Tag becomes group 0. For txtPhanCap the dialog is skipped when
    ''' its checkbox is set; otherwise the Tag is forced to 1.
    ''' </summary>
    Private Sub txtTuVan_DoubleClick(sender As Object, e As EventArgs) Handles txtYThuc.DoubleClick, txtNiemMac.DoubleClick, txtCheDoAn.DoubleClick _
        , txtTuVan.DoubleClick, txtchamsocdieuduong.DoubleClick, txtxoaytro.DoubleClick, txtthuchiencls.DoubleClick, txtthuchienthuoc.DoubleClick _
        , txtnhandinh.DoubleClick, txtbangiao.DoubleClick, txttuvangdsk.DoubleClick, txtPhanCap.MouseDoubleClick
        If sender.Name = "txtPhanCap" Then
            If chkTLSDDMPhanCap.Checked Then Exit Sub
            sender.Tag = 1
        End If

        Dim frm As New frmNhapNoiDung
        frm.StartPosition = FormStartPosition.CenterParent
        frm.manhomtheodoi = If(IsNullOrEmpty(sender.Tag), 0, sender.Tag)
        frm.bLocDung = chkTLLocDung.Checked
        frm.bTheoDoi = False
        frm.ShowDialog()
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' bChen appends the chosen text after a space; otherwise the box's text is replaced.
            If frm.bChen Then
                sender.Text = sender.Text & " " & frm.sNoiDung.ToString
            Else
                sender.Text = frm.sNoiDung.ToString
            End If
        End If
    End Sub

    Private Sub btnLuuQU_Click(sender As Object, e As EventArgs) Handles btnLuuQU.Click
        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim r = CType(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
        If r Is Nothing Then Exit Sub
        If r("daky").ToString <> "" Then
            ThongBao.Hien(53093)
            Exit Sub
        End If

        If dtgQuyUoc.CurrentRow Is Nothing OrElse dtgQuyUoc.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim q = CType(dtgQuyUoc.CurrentRow.DataBoundItem, DataRowView).Row
        If q Is Nothing Then Exit Sub
        ' The pelrimex are concatenated as numbers. An entry holds at most one row per convention, so
        ' an existing row is updated and a missing one is inserted.
        Dim dt = duLieuLamViec_.LayBangDL("Select * from cnsquyuoctheobn b1 (Nolock) Where matheodoi  = " & r("matheodoi") _
                                          & " and idmaquyuoc = " & q("idmaquyuoc"))
        ' A new row gets both keys, the text and the visit code, while an existing row has only
        ' its text changed.
        If dt.Rows.Count = 0 Then
            Dim rNew = dt.NewRow
            rNew("idmaquyuoc") = q("idmaquyuoc")
            rNew("matheodoi") = r("matheodoi")
            rNew("noidung") = txtnoidungquyuoc.Text
            rNew("makcb") = ucHC.LrMaKCB
            dt.Rows.Add(rNew)
        Else
            dt.Rows(0)("noidung") = txtnoidungquyuoc.Text
        End If
        Dim sLoi As String = ""
        ' After a successful save, the convention list for the entry is reloaded. On failure, the
        ' error text is shown.
        If duLieuLamViec_.CNDLServer(dt, "select * from cnsquyuoctheobn", sLoi) Then
            MsgBox("Lưu thành công", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LoadQuyUocTheoPhieu(r("matheodoi"))
        Else
            MsgBox(sLoi, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub btnXoaQU_Click(sender As Object, e As EventArgs) Handles btnXoaQU.Click
        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim r = CType(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
        If r Is Nothing Then Exit Sub
        If r("daky").ToString <> "" Then
            ThongBao.Hien(53093)
            Exit Sub
        End If

        If dtgQuyUoc.CurrentRow Is Nothing OrElse dtgQuyUoc.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim q = CType(dtgQuyUoc.CurrentRow.DataBoundItem, DataRowView).Row
        If q Is Nothing Then Exit Sub
        If MsgBox("Bạn chắc chắn xóa nội dung quy ước đang chon", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, _
                  "Thông báo") <> MsgBoxResult.Ok Then Exit Sub
        ' The list is reloaded only when ThucThiSQL reports success, and nothing is shown on
        ' failure.
        If duLieuLamViec_.ThucThiSQL("Delete cnsquyuoctheobn Where matheodoi  = " & r("matheodoi") _
                                 & " and idmaquyuoc = " & q("idmaquyuoc")) Then
            LoadQuyUocTheoPhieu(r("matheodoi"))
        End If
    End Sub

    ''' <summary>
    ''' Colouring applies only while the warning setting is on; otherwise the colour is left as it
    ''' is. A value of 38.5 or more turns red (38.5 is red, 38.4 black), and non-numeric text is
    ''' black.
    ''' </summary>
    Private Sub txtNhietDo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNhietDo.TextChanged
        If bCanhBaoChiSoSinhTon Then
            If IsNumeric(txtNhietDo.Text) Then
                If CDbl(txtNhietDo.Text) >= 38.5 Then
                    txtNhietDo.ForeColor = Color.Red
                Else
                    txtNhietDo.ForeColor = Color.Black
                End If
            Else
                txtNhietDo.ForeColor = Color.Black
            End If
        End If
    End Sub
End Class
