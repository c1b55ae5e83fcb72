' Handles deleting lines, switching between the not-approved and approved slip lists, printing,
' signing and quantity checks for the return form. A line is deleted through btnxoadongs_Click and
' then xoaDong. xoaDong either resets an unsaved row in memory, or calls spdeltralaict, logs the
' deletion and updates the grid; totals are then redone by TongTien and TinhTienBN. Selecting a
' slip in either list sets the shared oDrDortalorPhieu_, loads its patient through
' Uc_HanhChinh.NapBenhNhan and then its lines through loadTraLai_TraLaiCT. The flag bDangNap mutes
' selection and change handlers while data loads. The flag bXoa mutes row validation while a
' deletion rewrites rows.
Imports System.Data.SqlDbType
Imports LrSystemCore
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModSystem
Imports LrSystemCore.modReport
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.Linh_ModPhanQuyen
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModSysOld
Imports LrSystemCore.ModGiapSys
Imports LrHelperCore
Imports LrHelperCore.ClsThanhToan
Imports LrHelperCore.ModLinhHel
Imports LrHelperCore.ModQuavoVia
Imports LrHelperCore.LanreNixHel
Imports LrHelperCore.ModHieuHel

Partial Public Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when the slip is approved (DuocDuyet), when there is no lines table, or when
    ''' checkDangKyRaVien or Uc_HanhChinh.DaChuyenKhoa returns true for the current patient.
    ''' </summary>
    Private Sub btnxoadongs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnxoadongs.Click
        If DuocDuyet Then
            Exit Sub
        End If
        If IsNothing(dtTraLaiCT) Then Exit Sub

        If checkDangKyRaVien(smakcb_) Then Exit Sub
        If Uc_HanhChinh.DaChuyenKhoa(bLaNoiTru) Then Exit Sub

        ' bXoa stays true across both xoaDong and TinhTienBN, so dtgChiTietTra_RowValidating skips
        ' its quantity check while rows are rewritten.
        bXoa = True
        xoaDong()

        ' The patient's charges for maKCB_ID are recomputed after the line change, using the
        ' notsoluong option.
        TinhTienBN(maKCB_ID, TinhTienBNOptions.notsoluong, msg)
        bXoa = False

    End Sub

    ''' <summary>
    ''' Works on the grid's current row and rejects group header rows. After the user confirms, a
    ''' row with no matralaict is only reset in memory. A row that has one is first deleted in the
    ''' database through spdeltralaict.
    ''' </summary>
    Private Sub xoaDong()
        If dtgChiTietTra.CurrentRow Is Nothing Then Exit Sub
        If GridGrouperChiTiet.IsGroupHeader(dtgChiTietTra.CurrentRow) Then
            ThongBao.Hien("Vui lòng chọn vào dòng chi tiết khi sử dụng chức năng này!")
            Exit Sub
        End If
        Dim r As DataRow = (DirectCast((dtgChiTietTra.CurrentRow).DataBoundItem, DataRowView)).Row
        Me.Cursor = Cursors.WaitCursor
        ' Message 70802 shows the item code, name and unit. Cancel stops here and restores the
        ' cursor.
        If ThongBao.Hien(70802, (r("maview") & " - " & r("tenhh") & " (" & r("tendonvitinh") & ")")) = DialogResult.Cancel Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The row was never stored, so only its tralai is cleared and the row figures are
        ' recomputed.
        If r("matralaict") Is DBNull.Value Then
            r("tralai") = DBNull.Value
            Dim dSL As Double = ThayTheRong(r("soluong"))
            Dim ttk As Double = ThayTheRong(r("tongtractkhac"))
            Dim tl As Double = ThayTheRong(r("tralai"))
            Dim dTD As Double = ThayTheRong(r("datra"))
            ' Because tralai was just cleared, tl is 0. Example: soluong 10 and tongtractkhac 3
            ' give conlai 7, tongtra 3, datra 0 and thanhtien 0.
            r("conlai") = dSL - (ttk + tl)
            r("tongtra") = ttk + tl
            r("datra") = tl
            r("thanhtien") = ThayTheRong(tl) * ThayTheRong(r("dongia"))
            ' AcceptChanges makes the recomputed values the row's original values, so the row is
            ' no longer marked as modified.
            r.AcceptChanges()
            Me.Cursor = Cursors.Default

        Else

            Me.Cursor = Cursors.WaitCursor
            ' The procedure takes matralaict and matralai. Its sOut (up to 4000 characters) and
            ' oOut outputs come back as oOut(0) and oOut(1). A Nothing result means the call
            ' itself failed, and message 71400 shows msg.
            Dim oOut = duLieuLamViec_.StoredExecReturn("[spdeltralaict]", msg, {"sOut", "4000", "oOut", "8"}, _
                                                       {"matralaict", Int, r("matralaict"), "matralai", Int, r("matralai"), _
                                                          "sOut", NVarChar, "", "oOut", Int, 0})

            Me.Cursor = Cursors.Default
            If IsNothing(oOut) Then
                ThongBao.Hien(71400, msg)
                Exit Sub
            End If

            ' A non-empty sOut means the procedure refused the deletion. oOut(1) is then shown as
            ' the message code together with the sOut text.
            If Not String.IsNullOrEmpty(oOut(0).ToString) Then
                ThongBao.Hien(oOut(1), oOut(0).ToString)
                Exit Sub
            End If

            Dim strTruocKhi As String
            ' Builds the audit text from the line's and the slip's keys. Its soluong entry records
            ' the line's tralai value, taken before the row is removed or reset below.
            strTruocKhi = CStr(New XElement("pre", vbLf & _
                                                     "Xóa chi tiết trả lại:" & vbLf & _
                                                     "matralaict = {" & r("matralaict") & "}," & vbLf & _
                                                     "matralai = {" & r("matralai") & "}," & vbLf & _
                                                     "sophieu = {" & oDrDortalorPhieu_("sophieu") & "}," & vbLf & _
                                                     "makcb = {" & oDrDortalorPhieu_("makcb") & "}," & vbLf & _
                                                     "mathanhtoanct = {" & r("mathanhtoanct") & "}," & vbLf & _
                                                     "mahh = {" & r("mahh") & "}," & vbLf & _
                                                     "soluong = {" & r("tralai") & "}" & vbLf))
            ' Records the text in the user activity log as a delete action on the return slip.
            Call LrHelperCore.ModQuavoVia.LuuVetNguoiDung(LrSystemCore.DuLieuLV.Xoa, strTruocKhi, "Trả lại", 0, "")

            ' When TrangThaiThemSua is below zero, the row is dropped from dtTraLaiCT. If no row
            ' with grGroupType 2 is left after that, the whole table is cleared, which also
            ' removes any leftover rows.
            If TrangThaiThemSua < 0 Then
                dtTraLaiCT.Rows.Remove(r)
                If dtTraLaiCT.Select("grGroupType = 2").Length = 0 Then
                    dtTraLaiCT.Clear()
                End If
            Else
                ' Otherwise the row stays in the grid and is reset the same way as an unsaved row,
                ' so its conlai again equals soluong minus tongtractkhac.
                r("tralai") = DBNull.Value
                Dim dSL As Double = ThayTheRong(r("soluong"))
                Dim ttk As Double = ThayTheRong(r("tongtractkhac"))
                Dim tl As Double = ThayTheRong(r("tralai"))
                Dim daTra As Double = ThayTheRong(r("datra"))
                r("conlai") = dSL - (ttk + tl)
                r("tongtra") = ttk + tl
                r("datra") = tl
                r("thanhtien") = ThayTheRong(tl) * ThayTheRong(r("dongia"))
                r.AcceptChanges()
            End If
        End If

        ' Reached after either branch of a completed deletion, but not after a cancel or a
        ' refusal.
        Call TongTien()
    End Sub

    Private Sub hs_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles hs.Scroll
        ' Keeps the delete button placed next to the dgvctenhh column as the grid scrolls
        ' sideways.
        LocationControlInDTG(btnxoadongs, dtgChiTietTra, dtgChiTietTra.Columns("dgvctenhh"), 0, 0D)
    End Sub

    ''' <summary>
    ''' Saves the state of chkSuaDongThoiThem to the ini key HienTatCacTiet under this form's name,
    ''' and copies it into bHienTatCa.
    ''' </summary>
    Private Sub AnHienChiTietTraLai()
        If chkSuaDongThoiThem.Checked Then
            mIni_.WriteString("HienTatCacTiet", Me.Name, Nothing) = True
            bHienTatCa = True
        Else
            mIni_.WriteString("HienTatCacTiet", Me.Name, Nothing) = False
            bHienTatCa = False
        End If
    End Sub

    Private Sub chkSuaDongThoiThem_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSuaDongThoiThem.CheckedChanged
        AnHienChiTietTraLai()
    End Sub

    ''' <summary>
    ''' Also runs when either signing radio button changes. Tag is cleared because both
    ''' SelectionChanged handlers exit while it is set. While bDangNap is set, only the button and
    ''' date states are switched and no list is loaded.
    ''' </summary>
    Private Sub tabTraLai_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabTraLai.SelectedIndexChanged, rdodaky.CheckedChanged, rdochuaky.CheckedChanged
        tabTraLai.Tag = Nothing
        If tabTraLai.SelectedTab Is TabPageChuaDuyet Then
            ucdatengayduyet.ReadOnly = False
            btnDuyetTraLai.Visible = True
            chkInNgayKhiDuyet.Visible = True
            btnHuyDuyet.Visible = False
            If bDangNap Then
                Exit Sub
            End If
            ' The load sits between two lanreNixChkFlag calls on bDangNap. The search box is then
            ' pointed at the loaded grid, and the selection handler is run once by hand to show
            ' the current slip.
            lanreNixChkFlag(False, bDangNap)
            loadChuaDuyet(txtTuNgay.Value, txtDenNgay.Value)
            grsDSPhieu.DataGridView = dtgChuaDuyet
            lanreNixChkFlag(False, bDangNap)
            dtgChuaDuyet_SelectionChanged(dtChuaDuyet, New System.EventArgs)

        Else
            ucdatengayduyet.ReadOnly = True
            btnDuyetTraLai.Visible = False
            chkInNgayKhiDuyet.Visible = False
            btnHuyDuyet.Visible = True
            If bDangNap Then
                Exit Sub
            End If
            lanreNixChkFlag(False, bDangNap)
            loadDaDuyet(txtTuNgay.Value, txtDenNgay.Value)
            grsDSPhieu.DataGridView = dtgDaDuyet
            lanreNixChkFlag(False, bDangNap)
            dtgDaDuyet_SelectionChanged(dtChuaDuyet, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unless bLayTrangThaiInRaGiay is set, counts prints for each template in laningiay, keyed by
    ''' loaimauin and btnIn.KeyData. A template with no row gets a new row starting at 0, so its
    ''' first print stores 1 and a second print stores 2. Time and user are stamped, and the table
    ''' is written back through CNDatatable.
    ''' </summary>
    Private Sub btnIn_ReportShowing(ByVal sender As Object, ByRef lstClsPrint As PrintResultList, ByRef cancel As Boolean) Handles btnIn.ReportShowing
        If bLayTrangThaiInRaGiay Then
            Exit Sub
        End If
        Dim dt As DataTable
        ' Single quotes in KeyData are doubled so the value cannot end the SQL string literal.
        dt = duLieuLamViec_.LayBangDL(String.Format("Select * From laningiay Where loaimauin={0} And keydata=N'{1}' ", btnIn.LoaiMauIn.IntVal(), Replace(btnIn.KeyData, "'", "''")), msg, )
        If Not IsNothing(dt) Then
            Dim dr As DataRow = Nothing
            For Each clsPrint As LrHelperCore.PrintResult In lstClsPrint
                If dt.Select("idmauin=" & clsPrint.IdMauIn).Length > 0 Then
                    dr = dt.Select("idmauin=" & clsPrint.IdMauIn)(0)
                Else
                    dr = dt.NewRow
                    dr("idmauin") = clsPrint.IdMauIn
                    dr("loaimauin") = clsPrint.LoaiMauIn.IntVal
                    dr("keydata") = btnIn.KeyData
                    dr("solandain") = 0
                    dt.Rows.Add(dr)
                End If
                With dr
                    .Item("solandain") += 1
                    .Item("ngayincuoi") = LrHelperCore.ModLinhHel.Now
                    .Item("ailam") = AiLam()
                End With
            Next
            duLieuLamViec_.CNDatatable(dt, TbNames.LanInGiay, msg, True)
        End If
    End Sub

    ''' <summary>
    ''' Cancels all printing when no slip is selected or the user lacks the print right. When the
    ''' slip carries a daky value, its signature info goes to ListCK for the report.
    ''' </summary>
    Private Sub BtnIn_PrintParamNeeded(ByVal sender As System.Object, ByVal e As LrHelperCore.PrintParamNeededEventArgs) Handles btnIn.PrintParamNeeded
        If IsNothing(oDrDortalorPhieu_) Then
            e.CancelAll = True
            Exit Sub
        Else
            If Not CheckQuyen(LoaiQuyen.BaoCao, Quyens.TraLaiThuocVatTu, ChucNang.InPhieu, "", True, "", "", True) Then
                e.CancelAll = True
                Exit Sub
            End If
            If oDrDortalorPhieu_.Table.Columns.Contains("daky") AndAlso Not String.IsNullOrEmpty(oDrDortalorPhieu_("daky").ToString) Then
                ListCK = LrSystemCore.modReport.AddSignInfo(oDrDortalorPhieu_("daky"))
            End If
            ' KeyData ties the print counts to this slip. For example, matralai 15 and slip number
            ' A1 give "TL_15|A1".
            btnIn.KeyData = "TL_" & oDrDortalorPhieu_("matralai").ToString & "|" & txtSoPhieu.Text
            e.Params.Clear()
            e.Params.TrySetValue("makcb", maKCB_ID, True)

            ' When a list of slip pelrimex is set, it is passed as is and the department permission
            ' checks below are skipped.
            If Not String.IsNullOrEmpty(sDSmatralai) Then
                e.Params.TrySetValue("matralai", sDSmatralai, True)
            Else
                ' The slip's ward must be in dtDmKK_, or printing is cancelled. Ward types 1, 3
                ' and 4 need the PhongKham view right, types 2 and 5 need the Khoa view right, and
                ' any other type gets no extra check.
                Dim drn = dtDmKK_.Select("makk = " & oDrDortalorPhieu_("makk"))
                If drn.Length <= 0 Then
                    ThongBao.Hien("Khoa không có trong danh mục (hoặc không sử dụng)!")
                    e.CancelAll = True
                    Exit Sub
                End If
                Dim mloaikk = drn(0)("maloaikk")
                Dim bDucCotLoaiBoPhongKham As Boolean = (mloaikk = 1 OrElse mloaikk = 3) OrElse (mloaikk = 4)
                If bDucCotLoaiBoPhongKham Then '3 phòng công khai, 4 phòng khám
                    If Not CheckQuyen(LoaiQuyen.PhongKham, (oDrDortalorPhieu_("makk")), ChucNang.Xem, "", True, "", "", True) Then
                        e.CancelAll = True
                        Exit Sub
                    End If

                Else
                    Dim bCotLoaiBoKhoa As Boolean = (mloaikk = 2 OrElse mloaikk = 5)
                    If bCotLoaiBoKhoa Then
                        If Not CheckQuyen(LoaiQuyen.Khoa, (oDrDortalorPhieu_("makk")), ChucNang.Xem, "", True, "", "", True) Then
                            e.CancelAll = True
                            Exit Sub
                        End If
                    End If
                End If

                e.Params.TrySetValue("matralai", oDrDortalorPhieu_("matralai"), True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Ignored while loading. Otherwise SetDefChecked is passed the changed box.
    ''' </summary>
    Private Sub ChkInNgayKhiDuyet_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInNgayKhiDuyet.CheckedChanged, chkbonhommakcb.CheckedChanged
        If bDangNap Then Exit Sub
        Call LrSystemCore.ModChung.SetDefChecked(sender)
    End Sub

    Private Sub LblTitleAiKham_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTitleAiKham.Click
        LrHelperCore.ModHieuHel.ShowAiLam(strAiLam)
    End Sub

    ''' <summary>
    ''' Only user typing (Modified) triggers the lookup. The patient of the first tralai row with
    ''' that exact slip number is loaded, and nothing happens when there is no match.
    ''' </summary>
    Private Sub txtSoPhieu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoPhieu.TextChanged
        If Not txtSoPhieu.Modified Then Exit Sub
        Dim sLoi As String = ""
        Dim dtTL As DataTable = duLieuLamViec_.LayBangDL("select * from tralai a where a.sophieu='" + txtSoPhieu.Text.Replace("'", "''") + "'", sLoi, False)
        If Not dtTL Is Nothing AndAlso dtTL.Rows.Count > 0 Then
            Uc_HanhChinh.NapBenhNhan(dtTL.Rows(0)("makcb"), 0, 0)
        End If
    End Sub

    Private Sub lblAiDuyet_Click(sender As System.Object, e As System.EventArgs) Handles lblAiDuyet.Click
        ShowAiLam(strAiDuyet)
    End Sub

    ''' <summary>
    ''' Fills every line of the current row's payment group (mathanhtoan) with its whole remainder.
    ''' It does nothing when there is no row or the tralai column is read-only, and it rejects a
    ''' group header row.
    ''' </summary>
    Private Sub mnuTraHetNhomDangChon_Click(sender As System.Object, e As System.EventArgs) Handles mnuTraHetNhomDangChon.Click
        If IsNothing(dtgChiTietTra.CurrentRow) Then : Exit Sub : End If
        If dtgChiTietTra.Columns("dgvctralai").ReadOnly Then : Exit Sub : End If
        If GridGrouperChiTiet.IsGroupHeader(dtgChiTietTra.CurrentRow) Then
            ThongBao.Hien("Vui lòng chọn vào dòng chi tiết khi sử dụng chức năng này!")
            Exit Sub
        End If

        Dim drGrTra As DataRow = GetValCurentRow(dtgChiTietTra, "", -1)
        ' iTraHetNhom_ remembers each mathanhtoan already filled, so the same group is filled only
        ' once.
        If Not IsNothing(iTraHetNhom_) AndAlso iTraHetNhom_.Length > 0 Then
            If iTraHetNhom_.Contains(CInt(drGrTra("mathanhtoan"))) Then Exit Sub
        End If
        ' Grows the array by one slot. Nothing gives size 1 (index 0), and a length of 2 gives
        ' size 3, with the new id stored in the last slot.
        ReDim Preserve iTraHetNhom_(If(IsNothing(iTraHetNhom_), 0, iTraHetNhom_.Length))
        iTraHetNhom_(UBound(iTraHetNhom_)) = drGrTra("mathanhtoan")

        Dim dtbd As DataTable = dtgChiTietTra.DataSource
        Dim r = dtbd.AsEnumerable.Where(Function(x) x("mathanhtoan") = CInt(drGrTra("mathanhtoan"))).ToArray
        ' IgnoreSourceChanging is set for the bulk edit below and cleared once totals are done.
        GridGrouperChiTiet.IgnoreSourceChanging = True
        For Each dr As DataRow In r
            ' Only lines with a positive conlai and no tralai yet are filled. Example: conlai 4,
            ' datra 1 and dongia 2000 give tralai 4, datra 5, conlai 0 and thanhtien 10000, and
            ' tongtra rises by 4.
            If dr("conlai") > 0 AndAlso IsDBNull(dr("tralai")) Then
                dr("tralai") = dr("conlai")
                dr("tongtra") = If(IsDBNull(dr("tongtra")), 0, dr("tongtra")) + dr("conlai")
                dr("datra") = If(IsDBNull(dr("datra")), 0, dr("datra")) + dr("conlai")
                dr("conlai") = 0
                dr("thanhtien") = ThayTheRong(dr("dongia"), True) * ThayTheRong(dr("datra"), True)
            End If
        Next
        Call TongTien()
        ' The ward box is locked after the fill, since changing the ward reloads the lines through
        ' txtkhoake_ValueChanged.
        txtkhoake.ReadOnly = True
        GridGrouperChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Cells of slips whose dain parses to 1 are painted green. A null or blank dain leaves the
    ''' cell unchanged.
    ''' </summary>
    Private Sub dtgChuaDuyet_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgChuaDuyet.CellFormatting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim drv As DataRowView = dtgChuaDuyet.Rows(e.RowIndex).DataBoundItem
        If Not IsDBNull(drv("dain")) AndAlso Not String.IsNullOrWhiteSpace(drv("dain")) AndAlso Integer.Parse(drv("dain")) = 1 Then
            dtgChuaDuyet.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.Green
        End If
    End Sub

    ''' <summary>
    ''' Same colouring as dtgChuaDuyet_CellFormatting, for the approved list.
    ''' </summary>
    Private Sub dtgDaDuyet_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgDaDuyet.CellFormatting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim drv As DataRowView = dtgDaDuyet.Rows(e.RowIndex).DataBoundItem
        If Not IsDBNull(drv("dain")) AndAlso Not String.IsNullOrWhiteSpace(drv("dain")) AndAlso Integer.Parse(drv("dain")) = 1 Then
            dtgDaDuyet.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.Green
        End If
    End Sub

    ''' <summary>
    ''' Opens the advanced search dialog and loads the chosen patient. A positive matralaiID is
    ''' written into the current slip row.
    ''' </summary>
    Private Sub picTimKiem_Click(sender As System.Object, e As System.EventArgs) Handles picTimKiem.Click
        Dim f As New frmTimKiemNangCao
        f.ShowDialog()
        If Not IsDBNull(f.makcbTK) AndAlso f.makcbTK <> "" Then
            Uc_HanhChinh.NapBenhNhan(f.makcbTK, 0, 0)
            If f.matralaiID > 0 Then
                oDrDortalorPhieu_("matralai") = f.matralaiID
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exits while loading, grouping, collapsing or searching, or while tabTraLai.Tag is set.
    ''' </summary>
    Private Sub dtgChuaDuyet_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles dtgChuaDuyet.SelectionChanged
        If bDangNap OrElse dtgChuaDuyet.CurrentRow Is Nothing OrElse grgDSChuaDuyet.OnCollapseAll OrElse grgDSChuaDuyet.OnBuildGroup OrElse grsDSPhieu.OnSearching Then Exit Sub
        If Not IsNothing(tabTraLai.Tag) Then
            Exit Sub
        End If
        ' On a group header, the group's first content row becomes the slip, and the current cell
        ' moves to that row's sophieu cell. bDangNap is forced true during the move so the nested
        ' SelectionChanged exits, and then the earlier value is restored.
        If grgDSChuaDuyet.IsGroupHeader(dtgChuaDuyet.CurrentRow.Index) Then
            Dim group As GridGroup = grgDSChuaDuyet.GetGroupByGridRow(dtgChuaDuyet.CurrentRow.Index, False)
            If Not group Is Nothing AndAlso group.ChildRows.Count > 0 Then
                oDrDortalorPhieu_ = group.FirstContentRow
                Dim drv As DataGridViewRow = (From r As DataGridViewRow In dtgChuaDuyet.Rows
                                              Where (DirectCast(grgDSChuaDuyet.DefaultView(r.Index), DataRowView)).Row Is oDrDortalorPhieu_).FirstOrDefault
                If Not IsNothing(drv) Then
                    Dim bDN As Boolean = bDangNap
                    If Not bDN Then
                        bDangNap = True
                    End If
                    dtgChuaDuyet.CurrentCell = drv.Cells(bsophieu.Name)
                    If Not bDN Then
                        bDangNap = False
                    End If
                End If
            End If
        Else
            oDrDortalorPhieu_ = (DirectCast((dtgChuaDuyet.CurrentRow).DataBoundItem, DataRowView)).Row
        End If
        ' The matralai cell is read from the current row, which after the move above is the
        ' content row. A null value means there is no slip to load.
        If IsDBNull(dtgChuaDuyet.CurrentRow.Cells(bmatralai.Name).Value) Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Uc_HanhChinh.NapBenhNhan(dtgChuaDuyet.CurrentRow.Cells(bmakcb.Name).Value, 0, 0)
        Call loadTraLai_TraLaiCT()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub dtgDaDuyet_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles dtgDaDuyet.SelectionChanged
        ' As dtgChuaDuyet_SelectionChanged, for the approved slips.
        If bDangNap OrElse dtgDaDuyet.CurrentRow Is Nothing OrElse grsDSPhieu.OnSearching OrElse Not IsNothing(tabTraLai.Tag) Then Exit Sub
        ' Unlike the not-approved list, a group header here is ignored instead of being resolved
        ' to its first slip.
        If grgDSDaDuyet.IsGroupHeader(dtgDaDuyet.CurrentRow.Index) OrElse IsNothing(dtgDaDuyet.CurrentRow.DataBoundItem) Then Exit Sub
        oDrDortalorPhieu_ = DirectCast(dtgDaDuyet.CurrentRow.DataBoundItem, DataRowView).Row
        If IsDBNull(oDrDortalorPhieu_("matralai")) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Uc_HanhChinh.NapBenhNhan(oDrDortalorPhieu_("makcb"), 0, 0)
        Call loadTraLai_TraLaiCT()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>Leaving the slip header while adding or editing goes on to its lines.</summary>
    Private Sub pancuongphieu_Validated(sender As Object, e As EventArgs) Handles pancuongphieu.Validated
        ' Nothing happens when there is no slip (eChuaCo) or while header changes are pending
        ' (bSuaDortalor_).
        If TrangThaiThemSua = enumTrangThai.eChuaCo OrElse bSuaDortalor_ Then Exit Sub
        dtgChiTietTra.Focus()
    End Sub

    ''' <summary>A setting box of btnCauHinh is kept in the registry under TRALAITHUOC_&lt;name&gt;.</summary>
    Private Sub ee_Changed(sender As Object, e As EventArgs)
        Dim ee As CommonComponents.CheckBoxX = DirectCast(sender, CommonComponents.CheckBoxX)
        SetRegedit(Me.Name, "TRALAITHUOC_" & ee.Name, ee.Checked)
    End Sub

    ''' <summary>A returned quantity must be from 0 up to what is left (conlai) plus this slip's share (datra): 90561 when nothing is left, else 90555 with the limit.</summary>
    Private Sub dtgChiTietTra_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgChiTietTra.RowValidating
        ' Skipped while not editing a row or while deleting. An empty tralai passes. Example:
        ' conlai 3 and datra 2 give toiDa 5, so 6 is rejected with "5.00" shown, and toiDa 0 gives
        ' 90561.
        If Not rowEdit OrElse bXoa Then Return
        Dim drv As DataRowView = TryCast(dtgChiTietTra.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If drv Is Nothing OrElse drv("tralai").ToString = "" Then Return
        Dim toiDa As Decimal = ThayTheRong(drv("conlai"), True) + ThayTheRong(drv("datra"), True)
        If toiDa <= 0 Then
            ThongBao.Hien(90561)
            e.Cancel = True
        ElseIf drv("tralai") < 0 OrElse drv("tralai") > toiDa Then
            ThongBao.Hien(90555, FormatNumber(toiDa, 2, 0))
            e.Cancel = True
        End If
    End Sub

    ''' <summary>After a search of a list, the slip now selected in it is shown.</summary>
    Private Sub grsDSPhieu_SearchingEnd(sender As Object, e As EventArgs) Handles grsDSPhieu.SearchingEnd
        If grsDSPhieu.DataGridView Is dtgDaDuyet Then dtgDaDuyet_SelectionChanged(dtgDaDuyet, e) Else dtgChuaDuyet_SelectionChanged(dtgChuaDuyet, e)
    End Sub

    ''' <summary>
    ''' Signs the slip shown (the approver's signature when approving, else the maker's); spchkkysotralai may refuse
    ''' it, showing its message with the slip number.
    ''' </summary>
    Private Sub picKySo_Click(sender As Object, e As EventArgs) Handles picKySo.Click
        ' Needs a slip that has a daky column. spchkkysotralai is asked with bduyet set to
        ' DuocDuyet and bsuaxoa set to false. Errors and refusals are shown the same way as in
        ' xoaDong.
        If IsNothing(oDrDortalorPhieu_) OrElse Not oDrDortalorPhieu_.Table.Columns.Contains("daky") Then Return
        Dim oTmp = duLieuLamViec_.StoredExecReturn("[spchkkysotralai]", msg, New String() {"sOut", "4000", "oOut", "8"},
                                                   "matralai", SqlDbType.Int, oDrDortalorPhieu_("matralai"),
                                                   "bduyet", SqlDbType.Bit, DuocDuyet,
                                                   "bsuaxoa", SqlDbType.Bit, False,
                                                   "sOut", SqlDbType.NVarChar, "",
                                                   "oOut", SqlDbType.Int, 0)
        If IsNothing(oTmp) Then ThongBao.Hien(71400, msg) : Return
        If Not String.IsNullOrEmpty(oTmp(0).ToString) Then ThongBao.Hien(oTmp(1), oDrDortalorPhieu_("sophieu")) : Return
        Dim sKySo As String = ""
        ' Clone plus ImportRow gives a one-row copy of the slip, named PH, so signing works on
        ' this slip alone.
        Dim tbPhieu As DataTable = oDrDortalorPhieu_.Table.Clone
        tbPhieu.ImportRow(oDrDortalorPhieu_)
        tbPhieu.TableName = "PH"
        ' On success the signature is stored in daky and accepted. The icon shows the "1" state
        ' only when the signature holds the approver marker while approving, or the maker marker
        ' otherwise.
        If modWKySo.KySoXML(tbPhieu, KySoPhieu.PhatHanhTra, CDate(oDrDortalorPhieu_("ngay")), modWKySo.KySoKeyKhoiTao(oDrDortalorPhieu_, KySoPhieu.PhatHanhTra), sKySo) Then
            oDrDortalorPhieu_("daky") = sKySo
            oDrDortalorPhieu_.AcceptChanges()
            picKySo.Image = KySoBitmap(If(sKySo.Contains(If(DuocDuyet, "|aiduyet|", "|manv|")), "1", ""))
        End If
    End Sub

    ''' <summary>Opens the approval date of a slip not yet approved for editing; approval takes it.</summary>
    Private Sub picSuaNgayDuyet_Click(sender As Object, e As EventArgs) Handles picSuaNgayDuyet.Click
        ' Does nothing without a slip or once the approval box is checked.
        If IsNothing(oDrDortalorPhieu_) OrElse chkDuyet.Checked Then Return
        ucdatengayduyet.ReadOnly = False
        FocusAndSelectAll(ucdatengayduyet)
    End Sub

    ''' <summary>A header field changed while a stored slip is edited: it is saved when the field is left (txtNguoiNhan_Validated).</summary>
    Private Sub txtLyDo_TextChanged(sender As Object, e As EventArgs) Handles txtLyDo.TextChanged, txtNguoiNhan.TextChanged, txtNguoiTra.TextChanged, ucdateNgay.ValueChanged
        ' Marks the header as edited only when not loading, the state is eThemMoi and a slip row
        ' exists.
        If Not bDangNap AndAlso TrangThaiThemSua = enumTrangThai.eThemMoi AndAlso Not IsNothing(oDrDortalorPhieu_) Then bSuaDortalor_ = True
    End Sub

    ''' <summary>While a slip is being added, choosing another ward loads the lines it can return.</summary>
    Private Sub txtkhoake_ValueChanged(sender As Object, e As LrTextBoxValueChangedEventArgs) Handles txtkhoake.ValueChanged
        ' Reloads only when not loading, TrangThaiThemSua is 0 and the ward box's Tag is numeric.
        ' The lines load with no slip id (DBNull) for the current patient, and the totals follow.
        If bDangNap OrElse TrangThaiThemSua <> 0 OrElse Not IsNumeric(txtkhoake.Tag) Then Return
        loadChiTiet(DBNull.Value, smakcb_, txtkhoake.Tag, False)
        TongTien()
    End Sub
End Class
