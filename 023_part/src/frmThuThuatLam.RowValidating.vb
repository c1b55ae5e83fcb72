' Validates, saves and deletes rows in three grids: dgvThucHien for performers, and dgvCDTruocMo
' and dgvCDSauMo for diagnoses backed by oDtTM_ and oDtSM_. It also signs the dgvTT record. The
' shared flags bThemCT_ (row added) and bSuaCT_ (cell edited) are set by the add and dirty
' handlers and gate both RowValidating and RowValidated. RowValidated clears them, even when the
' save fails. RowValidating holds the row by leaving e.Cancel True until every check passes.
' RowValidated writes to the database only when chkDaLam is checked; otherwise changes stay in the
' in-memory tables.
Imports LrSystemCore
Imports LrHelperCore
Imports System.Reflection

Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing while loading, when the grid is read-only, when no add or edit is pending, on
    ''' the grouper's new-row placeholder, or when LrRoiDongHopLe reports the row can be left.
    ''' </summary>
    Private Sub dgvThucHien_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvThucHien.RowValidating
        If ModSystem.CheDoThietKe OrElse bDangNap_ Then Return
        If dgvThucHien.ReadOnly Then Return
        If Not bThemCT_ AndAlso Not bSuaCT_ Then Exit Sub
        '!!!CHECK ROW VALIDATE DE KO IN FACOTR O PHIM CHUC NANG TREN DAY
        If oGridGrouper.IsNewRow(e.RowIndex) Then Exit Sub

        '!!!CHECK ROW VALIDATE DE KO IN FACOTR O PHIM CHUC NANG TREN DAY
        If dgvThucHien.LrRoiDongHopLe Then Exit Sub

        ' Cancel is set first, so every Exit Sub below keeps focus on the row; only the last line
        ' of the method releases it.
        e.Cancel = True

        If ModHieuCom.ChuaNhapOLuoi(dgvThucHien, e.RowIndex, "manv", 51040, "", "dgvc", True) Then Exit Sub
        If ModHieuCom.ChuaNhapOLuoi(dgvThucHien, e.RowIndex, "tennv", 51040, "", "dgvc", True) Then Exit Sub
        ' Unlike the other required columns, tyle is checked with 0 as its empty value rather than
        ' "".
        If ModHieuCom.ChuaNhapOLuoi(dgvThucHien, e.RowIndex, "tyle", 51040, 0, "dgvc", True) Then Exit Sub
        If ModHieuCom.ChuaNhapOLuoi(dgvThucHien, e.RowIndex, "tenthuchien", 51040, "", "dgvc", True) Then Exit Sub

        Dim dt As DataTable
        Dim r As DataRow
        Dim s As String

        dt = oGridGrouper.GroupingSource
        r = CType(dgvThucHien.CurrentRow.DataBoundItem, DataRowView).Row

        ' Counts ordinary detail rows (not group header, not new, not bold) that have the same
        ' manhomthuchien and manv as the current row.
        s = "grIsGroupHeader = 0 AND grIsNewRow = " + CStr(0&) + " AND bold = 0" + " AND manhomthuchien = " + r("manhomthuchien").ToString + " AND manv = " + r("manv").ToString
        ' When adding, any match is a duplicate. When editing, the row matches itself once, so a
        ' count of 2 means the person appears twice in the group.
        If (bThemCT_ AndAlso dt.Select(s).Length <> 0) _
            OrElse (bSuaCT_ AndAlso dt.Select(s).Length > 1) Then
            ThongBao.Hien(52315, r("manv").ToString + "-" + r("tennv").ToString) : Exit Sub
        End If
        ' A False result from KiemSoatNTH keeps the row blocked.
        If Not KiemSoatNTH(False) Then Exit Sub

        'Xử lý user khác cũng chấm công như mình ở tab điều trị
        If ModThietLap.bKiemSoatDaChamCong OrElse ",38240,38140,40545,49005,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB)) Then
            Dim oKieu As Type = GetType(LrHelperCore.ModNoiTruHel)
            ' DaChamCong is found by reflection, so if ModNoiTruHel has no such public method, the
            ' check is skipped and the row passes.
            Dim oHam As MethodInfo = oKieu.GetMethod("DaChamCong", BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
            If oHam IsNot Nothing Then
                ' Invoked with no target object, passing manv as Integer and the start date; a
                ' False result leaves Cancel set.
                If Not CBool(oHam.Invoke(Nothing, New Object() {CInt(r("manv")), txtNgayBatDauMo.Value})) Then Exit Sub
            End If
        End If

        e.Cancel = False

    End Sub

    ''' <summary>
    ''' Uses the same guards as RowValidating, so it acts only on rows that went through a pending
    ''' add or edit.
    ''' </summary>
    Private Sub dgvThucHien_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvThucHien.RowValidated
        If ModSystem.CheDoThietKe OrElse bDangNap_ Then Return
        If dgvThucHien.ReadOnly Then Return
        If Not bThemCT_ AndAlso Not bSuaCT_ Then Exit Sub
        If oGridGrouper.IsNewRow(e.RowIndex) Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' With chkDaLam unchecked, nothing is written here; only XuLyNguoiKy runs and the flags
        ' are cleared.
        If chkDaLam.Checked Then
            Dim r As DataRow = CType(dgvThucHien.CurrentRow.DataBoundItem, DataRowView).Row
            ' maailam is filled only when empty, so the first user is kept; ailam is overwritten
            ' on every save.
            If r("maailam").ToString = "" Then r("maailam") = ModSystem.iNguoiDungID_
            r("ailam") = ModHieuHel.AiLam()

            ' The audit text is built from the row before the save and is logged only after
            ' success.
            Dim sLuuVet As String = ModHieuSys.LayDuLieuLuuVet(r, "người thực hiện phẫu thuật, thủ thuật", CType(0, DataRowState), "", True)
            Dim sLoi As String = ""
            ' The procedure returns thongbao1 and thongbao2. A non-zero ht(0) is shown as a
            ' message code with ht(1) as its text, while sLoi holds call errors. Both failures
            ' reject the row's changes and skip XuLyNguoiKy.
            Dim ht() As Object = ModConnectData.duLieuLamViec_.StoredCNDatarowWithOut(r, "spupdphauthuatthuchien", New String() {"thongbao1", "8", "thongbao2", "4000"}, sLoi)
            If sLoi <> "" Then
                ThongBao.Hien(If(bThem_, 52316, 52317), sLoi)
                r.RejectChanges()
                GoTo ThoatDau
            End If
            If ht(0) <> 0 Then
                ThongBao.Hien(ht(0), ht(1))
                r.RejectChanges()
                GoTo ThoatDau
            End If
            ' manvcu and mathuchiencu record the values now stored, and AcceptChanges marks the
            ' row Unchanged, so a later edit starts from the saved state.
            r("manvcu") = r("manv")
            r("mathuchiencu") = r("mathuchien")
            r.AcceptChanges()
            ModQuavoVia.LuuVetNguoiDung(DuLieuLV.Delete, sLuuVet, Me.Name, 0, "")
        End If
        XuLyNguoiKy()

' Reached on every path, so flags are reset even after a failed save, and further validation waits
' for the next add or edit.
ThoatDau:
        bThemCT_ = False
        bSuaCT_ = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub dgvChanDoan_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvCDTruocMo.UserAddedRow, dgvCDSauMo.UserAddedRow
        ' sender is late-bound because this handler serves both diagnosis grids.
        If ModSystem.CheDoThietKe OrElse bDangNap_ OrElse sender.CurrentRow Is Nothing OrElse sender.CurrentRow.DataBoundItem Is Nothing Then Return

        Dim r As DataRow = CType(sender.CurrentRow.DataBoundItem, DataRowView).Row
        If sender.DataSource.Rows.Count = 0 Then
            r("benhchinh") = 1
        Else
            r("benhchinh") = 0
        End If
        r("ct") = sCT
        r("makcb") = sMaKcb_
        ' This final value is True only when the matching table has no row yet with benhchinh = 1.
        r("benhchinh") = (If(sender Is dgvCDTruocMo, oDtTM_, oDtSM_).Select("benhchinh = 1").Length = 0)
        r("loai") = If(sender Is dgvCDTruocMo, 7, 8)
        r("ma") = iMaPhauThuat_
        ' Example: existing sapxep values 1, 2 and 3 give 4. With an empty table, Compute returns
        ' DBNull and the next line sets 1.
        r("sapxep") = If(sender Is dgvCDTruocMo, oDtTM_.Compute("MAX(sapxep) + 1", ""), oDtSM_.Compute("MAX(sapxep) + 1", ""))
        If ModGiapSys.IsDBNull(r("sapxep")) Then r("sapxep") = 1
        bThemCT_ = True
    End Sub

    Private Sub dgvChanDoan_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCDTruocMo.CurrentCellDirtyStateChanged, dgvCDSauMo.CurrentCellDirtyStateChanged
        ' Any dirty cell in either diagnosis grid marks an edit as pending.
        If Me.DesignMode OrElse bDangNap_ OrElse sender.Rows.Count = 0 Then Return
        bSuaCT_ = True
    End Sub

    Private Sub dgvChanDoan_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvCDTruocMo.RowValidating, dgvCDSauMo.RowValidating
        ' Returns unless an add or edit is pending and the current row is bound and not the new
        ' row. It also returns when LrRoiDongHopLe allows leaving.
        If Not (Not ModSystem.CheDoThietKe AndAlso Not bDangNap_ AndAlso (bThemCT_ OrElse bSuaCT_) AndAlso _
            (sender.CurrentRow IsNot Nothing AndAlso sender.CurrentRow.DataBoundItem IsNot Nothing AndAlso Not CBool(sender.CurrentRow.IsNewRow))) _
            OrElse sender.LrRoiDongHopLe Then Return

        e.Cancel = True

        If ModHieuCom.ChuaNhapOLuoi(sender, e.RowIndex, "mabenh", 51040, "", "dgvc", True) Then Exit Sub
        If ModHieuCom.ChuaNhapOLuoi(sender, e.RowIndex, "tenbenh", 51040, "", "dgvc", True) Then Exit Sub

        Dim r As DataRow = CType(sender.CurrentRow.DataBoundItem, DataRowView).Row
        ' mabenh is compared as a quoted string in the table that belongs to the sending grid.
        Dim s As String = "mabenh = '" & r("mabenh") & "'"
        Dim n As Integer = If(sender Is dgvCDTruocMo, oDtTM_.Select(s).Length, oDtSM_.Select(s).Length)

        ' Uses the same duplicate rule as the performer grid: any match when adding, more than one
        ' when editing.
        If (bThemCT_ AndAlso n <> 0) OrElse (Not bThemCT_ AndAlso n > 1) Then
            ThongBao.Hien(52084, r("mabenh") & "-" & r("tenbenh"))
            ' After the message, focus moves to the LrCotQuayLai column if it is visible, and
            ' Cancel stays True.
            If sender.Item(sender.LrCotQuayLai, e.RowIndex).Visible Then
                sender.CurrentCell = sender.Item(sender.LrCotQuayLai, e.RowIndex)
            End If
        Else
            ' Passes the sending grid's diagnosis kind and the makk of the selected room; False
            ' keeps the row blocked.
            If Not ModHieuHel.KiemSoatBenhTheoDoiTuong(If(sender Is dgvCDTruocMo, ChanDoan.TruocMo, ChanDoan.SauMo), cboPhongLam.SelectedItem("makk").ToString, sMaKcb_, sDangDieuTri_, r) Then Exit Sub
            e.Cancel = False
        End If
    End Sub

    Private Sub dgvChanDoan_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCDTruocMo.RowValidated, dgvCDSauMo.RowValidated
        If Not (Not ModSystem.CheDoThietKe AndAlso Not bDangNap_ AndAlso (bThemCT_ OrElse bSuaCT_) AndAlso _
            (sender.CurrentRow IsNot Nothing AndAlso sender.CurrentRow.DataBoundItem IsNot Nothing)) _
            OrElse sender.CurrentRow.IsNewRow Then Return

        Me.Cursor = Cursors.WaitCursor

        If chkDaLam.Checked Then
            Dim r As DataRow = CType(sender.CurrentRow.DataBoundItem, DataRowView).Row
            Dim s, sLuuVet As String
            If bThemCT_ Then
                ' Only a new row gets a generated machandoan and an ngayapdung before saving.
                r("machandoan") = ModConnectData.fSinhMa("chandoan", "machandoan", "", "", "", False, False, "", "")
                r("ngayapdung") = ModLinhHel.Now(Nothing)
            End If
            r("ailam") = ModHieuHel.AiLam()
            s = ""
            sLuuVet = ModHieuSys.LayDuLieuLuuVet(r, "chẩn đoán phẫu thuật (" & sMaKcb_ & ")", CType(0, DataRowState), "", True)
            ' Saves the whole table behind the grid into chandoan, with any error in s. On
            ' failure, only the current row's changes are rejected.
            If ModConnectData.duLieuLamViec_.CNDatatable(If(sender Is dgvCDTruocMo, oDtTM_, oDtSM_), "chandoan", s, True) Then
                ModQuavoVia.LuuVetNguoiDung(DuLieuLV.Delete, sLuuVet, Me.Name, 0, "")
            Else
                ThongBao.Hien(52368, s)
                r.RejectChanges()
            End If
        End If

        Me.Cursor = Cursors.Default
        bThemCT_ = False
        bSuaCT_ = False
    End Sub

    ''' <summary>
    ''' Ignored while loading or while bSua_ is set.
    ''' </summary>
    Private Sub ptbKySo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbKySo.Click
        If bDangNap_ Then Exit Sub
        If bSua_ Then
            Exit Sub
        End If

        Dim sKySo As String = ""

        If dgvTT.CurrentRow Is Nothing OrElse dgvTT.CurrentRow.DataBoundItem Is Nothing Then
            Exit Sub
        End If

        Dim r As DataRow = CType(dgvTT.CurrentRow.DataBoundItem, DataRowView).Row

        ' The signing key addresses the record by maphauthuat as BigInt.
        Dim oKeySoKey As New LrHelperCore.KySoKey("spupdkysophauthuattotrinh", "maphauthuat", SqlDbType.BigInt, r("maphauthuat"))

        ' A Ctrl-click takes the KySoAiLam path and skips the completion check below.
        If (Control.ModifierKeys = Keys.Control) Then

            ModWKySo.KySoAiLam(KySoPhieu.PhauThuatToTrinh, oKeySoKey, sKySo)
            r("daky") = sKySo
            r.AcceptChanges()

        Else
            ' Signing is refused while hoantatmo is false and daky is still empty.
            If Not r("hoantatmo") AndAlso ModGiapSys.IsDBNull(r("daky"), "").ToString = "" Then
                ThongBao.Hien(94006, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
                Cursor = Cursors.Default
                Exit Sub
            End If

            Dim dt, dtTH, dtTM, dtSM As DataTable
            ' Clone copies only the schema, so the single current row is added by value and
            ' accepted as Unchanged.
            dt = r.Table.Clone
            dt.Rows.Add(r.ItemArray)
            dt.AcceptChanges()
            dt.TableName = "PT"

            dtTH = oDtTH_.Copy
            dtTH.AcceptChanges()
            dtTH.TableName = "TH"

            dtTM = oDtTM_.Copy
            dtTM.AcceptChanges()
            dtTM.TableName = "TM"

            dtSM = oDtSM_.Copy
            dtSM.AcceptChanges()
            dtSM.TableName = "SM"

            Dim ds As New DataSet
            ds.Tables.Add(dt)
            ds.Tables.Add(dtTH)
            ds.Tables.Add(dtTM)
            ds.Tables.Add(dtSM)

            If ModWKySo.KySoXML(dt, KySoPhieu.PhauThuatToTrinh, r("makcb").ToString, oKeySoKey, sKySo) Then
                ' The icon follows sKySo after the call: empty shows Unlock, otherwise KhoaSo.
                ptbKySo.BackgroundImage = If(sKySo = "", My.Resources.Unlock, My.Resources.KhoaSo)

                ' Storing daky and accepting keeps the grid row from looking edited.
                r("daky") = sKySo
                r.AcceptChanges()
            End If
        End If
    End Sub

    Private Sub ptbXoaNTH_Click(sender As Object, e As EventArgs) Handles ptbXoaNTH.Click
        ' Skips group headers and unbound rows.
        If Not (dgvThucHien.CurrentRow IsNot Nothing AndAlso Not oGridGrouper.IsGroupHeader(dgvThucHien.CurrentRow.Index)) _
            OrElse dgvThucHien.CurrentRow.DataBoundItem Is Nothing Then Return

        ' When the setting requires a performer, the last non-bold row with a manv cannot be
        ' removed.
        If ModThietLap.bBatBuocNhapNguoiThucHienPTTT_ AndAlso oGridGrouper.DataSource IsNot Nothing AndAlso _
            oGridGrouper.DataSource.Select("bold = 0 AND NOT manv IS NULL").Length = 1 Then
            ModHieuCom.DuaRaThongBao(Me, dgvThucHien, ThongBao.NoiDung(53167))
            GoTo ThoatDau
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim r As DataRow = CType(dgvThucHien.CurrentRow.DataBoundItem, DataRowView).Row

        Dim iMaAiLam As Integer = ModHieuSys.ValNothing(r("maailam"))

        Dim ss As String = ""

        ' Permission is checked against maailam, the user who first entered the row.
        If Not ModWKySo.DuocPhepLam(iMaAiLam, ss, True, ss) Then GoTo ThoatDau

        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.BacSi, "PhauThuatToTrinh", ChucNang.Xoa, "", True, "", "", True) Then GoTo ThoatDau

        If ThongBao.HienLap(52320, ModThietLap.iSoLanHoiKhiXoa_, r("tennv").ToString + "-" + r("tenthuchien").ToString) = MsgBoxResult.Cancel Then GoTo ThoatDau
        If chkDaLam.Checked Then

            ' A non-zero TrangThai result aborts before any database change.
            If ModHieuHel.TrangThai(sMaKcb_, 0, False, True, 0, Nothing) <> 0 Then
                GoTo ThoatDau
            End If

            Dim dr As DataRow
            dr = CType(dgvTT.CurrentRow.DataBoundItem, DataRowView).Row

            ' The status sent to PTTrangThai defaults to "110", or "100" when the record's
            ' khongcanhtmo column exists and is true.
            Dim sTrangThai As String = "110"
            If dr.Table.Columns.Contains("khongcanhtmo") AndAlso ModHieuSys.ValBoolean(dr("khongcanhtmo")) Then _
                sTrangThai = "100"

            If Not ModPTHel.PTTrangThai(dr("makcb").ToString, CStr(ModHieuSys.ValNothing(dr("maphauthuat"))), sTrangThai) Then GoTo ThoatDau

            Dim sLoi As String = ""
            Dim ht() As Object = ModConnectData.duLieuLamViec_.StoredCNDatarowWithOut(r, "spdelphauthuatthuchien", New String() {"thongbao1", "8", "thongbao2", "4000"}, sLoi)
            If sLoi <> "" Then ThongBao.Hien(52318, sLoi) : GoTo ThoatDau
            If ht(0) <> 0 Then ThongBao.Hien(ht(0), ht(1)) : GoTo ThoatDau
            ' Delete followed by AcceptChanges removes the row from the table once the server
            ' delete has succeeded.
            r.Delete()
            ModQuavoVia.LuuVetNguoiDung(DuLieuLV.Delete, ModHieuSys.LayDuLieuLuuVet(r, "người thực hiện phẫu thuật, thủ thuật", CType(0, DataRowState), "", True), Me.Name, 0, "")
            r.AcceptChanges()
        Else
            ' Without chkDaLam the row is only marked Deleted in memory.
            r.Delete()
        End If
        XuLyNguoiKy()

ThoatDau:

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ptbXoaCDTM_Click(sender As Object, e As EventArgs) Handles ptbXoaCDTM.Click
        ' The wait cursor is set first, so every jump to ThoatDau restores it.
        Me.Cursor = Cursors.WaitCursor
        If dgvCDTruocMo.CurrentRow Is Nothing OrElse dgvCDTruocMo.CurrentRow.DataBoundItem Is Nothing Then GoTo ThoatDau
        Dim r As DataRow = CType(dgvCDTruocMo.CurrentRow.DataBoundItem, DataRowView).Row
        ' A Detached row is the grid's uncommitted new row, so it is cancelled instead of deleted.
        If r.RowState = DataRowState.Detached Then
            bThemCT_ = False
            bSuaCT_ = False
            dgvCDTruocMo.CancelEdit()
            GoTo ThoatDau
        End If
        ' CurrentRows excludes Deleted rows. The last remaining diagnosis cannot be removed, and
        ' neither can the main diagnosis while others exist.
        If oDtTM_.Select("", "", DataViewRowState.CurrentRows).Length = 1 Then
            ThongBao.Hien(52398, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : GoTo ThoatDau
        ElseIf ModHieuSys.ValBoolean(r("benhchinh")) AndAlso oDtTM_.Select("", "", DataViewRowState.CurrentRows).Length > 1 Then
            ThongBao.Hien(52080, MsgBoxStyle.OkOnly, "", Nothing, 1, 0) : GoTo ThoatDau
        End If
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.BacSi, "PhauThuatToTrinh", ChucNang.Xoa, "", True, "", "", True) Then GoTo ThoatDau
        If ThongBao.HienLap(52362, ModThietLap.iSoLanHoiKhiXoa_, r("mabenh").ToString + "-" + r("tenbenh").ToString) = MsgBoxResult.Cancel Then GoTo ThoatDau
        If chkDaLam.Checked Then

            Dim s As String = ""
            ' Deletes on the server by machandoan; on failure the row stays and the message shows
            ' s.
            If ModConnectData.duLieuLamViec_.StoredExec("spdelchandoan", s, "machandoan", SqlDbType.Int, r("machandoan")) Then
                r.Delete()
                ModQuavoVia.LuuVetNguoiDung(DuLieuLV.Delete, ModHieuSys.LayDuLieuLuuVet(r, "chẩn đoán trước mổ", CType(0, DataRowState), "", True), Me.Name, 0, "")
                r.AcceptChanges()
            Else
                ThongBao.Hien(52363, s)
            End If

        Else
            r.Delete()
        End If
ThoatDau:

        Me.Cursor = Cursors.Default
    End Sub

End Class
